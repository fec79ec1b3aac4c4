' Stand-in for ArcMap's start (ArcMap cannot be had here): opens the main window.
Public Module Program
    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm)
    End Sub
End Module
