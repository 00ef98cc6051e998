Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives Form1 as the program joins it: a shown form, text typed into its boxes and PerformClick
''' on its buttons. The controls are private fields (WithEvents ones are private properties).
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New Form1()

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Function Control(Of T)(name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim member As PropertyInfo = GetType(Form1).GetProperty(name, flags)
        If member IsNot Nothing Then Return member.GetValue(form)
        Return GetType(Form1).GetField(name, flags).GetValue(form)
    End Function

    Private Shared Function IconBytes(icon As Drawing.Icon) As Byte()
        Using stream As New MemoryStream()
            icon.Save(stream)
            Return stream.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub Start_OpensTitledWindowWithIcon()
        Assert.True(form.Visible)
        Assert.Equal("Word Searcher", form.Text)
        Assert.Equal(IconBytes(New Drawing.Icon(Path.Combine(Application.StartupPath, "1.ico"))),
                     IconBytes(form.Icon))
    End Sub

End Class
