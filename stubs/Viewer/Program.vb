' Stand-in for the programs that PREM only opens for the user and never reads back, which cannot
' be had here; the build copies it under each of their names. As notepad.exe it shows the text
' file given as argument; as HENRYNT.exe (HENRYWIN of EPI Suite) or blm_212g.exe (the Biotic
' Ligand Model) it opens a window that names the program it stands for and its folder.
Module Program
    Sub Main(args() As String)
        Dim name As String = IO.Path.GetFileNameWithoutExtension(Environment.GetCommandLineArgs()(0))
        Dim form As New Form With {.Text = name, .Width = 700, .Height = 500}
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .WordWrap = False,
                                     .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)}
        If args.Length > 0 Then
            form.Text = IO.Path.GetFileName(args(0)) & " - " & name
            box.Text = IO.File.ReadAllText(args(0).Replace("\"c, IO.Path.DirectorySeparatorChar))
        Else
            box.Text = name & " (stand-in)" & Environment.NewLine & "Folder: " & Environment.CurrentDirectory
        End If
        form.Controls.Add(box)
        AddHandler form.Shown, Sub() box.Select(0, 0)
        Application.Run(form)
    End Sub
End Module
