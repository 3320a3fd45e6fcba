<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh copy of the PREM.dat that the build made from src/Data, for each test.</summary>
Public Module TestData
    Public Function CopyOfDataFile() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "PREM_" & Guid.NewGuid().ToString("N") & ".dat")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PREM.dat"), path)
        Return path
    End Function

    Public Function OpenDataFile() As DAO.Database
        Return New DAO.DBEngine().OpenDatabase(CopyOfDataFile())
    End Function

    ''' <summary>Shows a modal dialog through Show, and closes it once check has looked at it.</summary>
    Public Sub WhileShown(form As Form, check As Action)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Try
                                       check()
                                   Finally
                                       form.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub
End Module
