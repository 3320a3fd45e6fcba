Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    ''' <summary>
    ''' VB bounds are upper indices, so IndicatorDes holds 5 strings and RiceDays 6 rows by 2.
    ''' </summary>
    Private IndicatorDes(4) As String
    Private RecomDes(8, 1) As String
    Private INDICATOR(6, 2) As Integer
    Private RECOMID(2) As Integer
    Public RiceDays(5, 1) As Integer

    Public Sub New()
        ' 此调用是必需的。

        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form disposes even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
