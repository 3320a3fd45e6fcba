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

    ''' <summary>Once the dialog is shown, lets check look at it and closes it.</summary>
    Public Sub WhileShown(form As Form, check As Action)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If Not form.Visible Then Exit Sub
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

''' <summary>
''' The program's main window (its default instance, which the dialogs write to), started in a
''' new folder that holds a copy of the data file and of the run-time files in bin.
''' </summary>
Public Module MainWindow
    ''' <summary>The program's default form instances.</summary>
    Friend ReadOnly Property Forms As PREM.My.MyProject.MyForms
        Get
            Return PREM.My.MyProject.Forms
        End Get
    End Property

    Public Function Start() As FrmMain
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "PREM_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "bin"))
        For Each f As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bin"))
            IO.File.Copy(f, IO.Path.Combine(folder, "bin", IO.Path.GetFileName(f)))
        Next
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PREM.dat"), IO.Path.Combine(folder, "PREM.dat"))
        IO.Directory.SetCurrentDirectory(folder)
        Dim form As FrmMain = PREM.My.MyProject.Forms.FrmMain
        form.Show()
        Return form
    End Function

    ''' <summary>Closes the window, so that the next Start makes a new one.</summary>
    Public Sub Close(form As FrmMain)
        form.Close()
        form.Dispose()
    End Sub
End Module

''' <summary>
''' Answers the message, input and file boxes that open while it lives, in order: a button's text
''' ("Yes", "No", "OK"), or "=text" for an input box or a file's name; with no answer left, the
''' first button.
''' Texts holds each message.
''' </summary>
Public Class DialogAnswers
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly timer As New Timer With {.Interval = 150}

    Public Sub New(ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
        AddHandler timer.Tick, AddressOf Answer
        timer.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                Dim buttons = f.Controls.OfType(Of Button)().ToList()
                Dim choice As String = If(answers.Count > 0, answers.Dequeue(), buttons(0).Text)
                buttons.First(Function(b) b.Text.Replace("&", "") = choice).PerformClick()
            ElseIf f.GetType().Name = "DialogForm" Then
                ' A file dialog: the file name goes into its name box.
                f.Controls.OfType(Of ComboBox)().ElementAt(1).Text = answers.Dequeue().Substring(1)
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
            ElseIf f.GetType() Is GetType(Form) AndAlso f.Modal Then
                Dim reply As String = If(answers.Count > 0, answers.Dequeue(), "=")
                f.Controls.OfType(Of TextBox)().First().Text = reply.Substring(1)
                f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class

Public Module UserActions
    ''' <summary>Clicks a button as a user would: the tab pages that hold it come to the front first.</summary>
    Public Sub Press(button As Button)
        Dim c As Control = button
        While c.Parent IsNot Nothing
            If TypeOf c.Parent Is TabPage Then CType(c.Parent.Parent, TabControl).SelectedTab = CType(c.Parent, TabPage)
            c = c.Parent
        End While
        button.PerformClick()
    End Sub

    ''' <summary>
    ''' Ticks a user model in About's "Other models" tab and gives its folder, only where a user
    ''' can, then presses Update; fails when the box cannot be ticked.
    ''' </summary>
    Public Sub UseModel(check As CheckBox, box As TextBox, folder As String)
        Dim about As FrmAbout = MainWindow.Forms.FrmAbout
        Dim ticked As Boolean
        Using New DialogAnswers()
            WhileShown(about, Sub()
                                  ticked = check.Enabled
                                  If check.Enabled Then check.Checked = True
                                  If box.Enabled Then box.Text = folder
                                  Press(about.BtnUpdate)
                              End Sub)
            MainWindow.Forms.FrmMain.AboutToolStripMenuItem.PerformClick()
        End Using
        Assert.True(ticked, check.Text & " cannot be ticked")
    End Sub
End Module
