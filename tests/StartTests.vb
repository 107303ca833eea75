Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Public Class StartTests
    <Fact>
    Public Sub MainFormIsTheLoginWindowAndItOpens()
        Ui.Run(Sub()
                   Dim app As WindowsFormsApplicationBase = Global.SearchEmail.My.MyProject.Application
                   ' OnCreateMainForm is protected, so reflection calls it directly. It sets
                   ' MainForm without running the application's message loop, which Ui's thread
                   ' already provides.
                   GetType(Global.SearchEmail.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                   Dim main As Form = app.ApplicationContext.MainForm
                   Assert.IsType(Of Global.SearchEmail.SElogin)(main)
                   main.Show()
                   Assert.True(main.Visible)
                   Assert.Equal("Search Email", main.Text)
               End Sub)
    End Sub
End Class
