Imports System.IO

''' <summary>
''' Starts the example on the save folder given on the command line.
''' </summary>
Module Program

    Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim tables As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tables.json")
        Dim info As SysInfo = SampleSave.Load(args(0), tables)
        Application.Run(New MainForm(args(0), info))
    End Sub

End Module
