Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Public Class StartTest

    <Fact>
    Public Sub StartOpensTheDefaultForm1WithTheXmlSyntaxFile()
        Dim app As WindowsFormsApplicationBase = HtmlEditorTest.My.MyProject.Application
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' OnCreateMainForm is not public, so reflection calls it as the application does at start.
        ' The test expects it to set MainForm to the default Form1, with the XML.syn syntax file
        ' loaded.
        GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Assert.Same(HtmlEditorTest.My.MyProject.Forms.Form1, GetType(WindowsFormsApplicationBase).GetProperty("MainForm", flags).GetValue(app))

        Assert.Equal("XML.syn", MainForm.SyntaxBoxControl1.Document.SyntaxFile)
    End Sub

End Class
