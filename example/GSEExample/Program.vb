''' <summary>
''' Opens the sample save (or the save folder given second) on the player, or on the unit whose id
''' is given first; 写入存档 writes the edited JSON back to the save folder.
''' </summary>
Public Module Program
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample")
        Dim folder As String = If(args.Length > 1, args(1), Path.Combine(sample, "save"))
        Dim save = SaveHost.LoadSave(folder)
        Dim info = SaveHost.LoadSysInfo(Path.Combine(sample, "tables"), save)
        Dim wnd = SaveHost.OpenUnit(save, info, If(args.Length > 0, args(0), info._Player_Identity))
        Dim btnWrite As New Button With {.Text = "写入存档", .Size = New Drawing.Size(130, 28), .Dock = DockStyle.Bottom}
        AddHandler btnWrite.Click, Sub()
                                       SaveHost.WriteSave(folder, save)
                                       MsgBox($"已写入{folder}", MsgBoxStyle.Information, "创世")
                                   End Sub
        wnd.Height += btnWrite.Height
        wnd.Controls.Add(btnWrite)
        Application.Run(wnd)
    End Sub
End Module
