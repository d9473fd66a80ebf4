<Collection("UI")>
Public Class MainTests
    Public Sub New()
        FreshFolder()
    End Sub

    <Fact>
    Public Sub StartShowsCategoriesAndGridInTrialMode()
        Sql("insert into list ([カテゴリ],[サーバ名]) values ('A','a1'), ('B','b1')")
        OnUiThread(Sub()
                       Dim window = StartMain()
                       Assert.False(Answers.ContainsKey("RegistrationForm"))
                       Assert.Equal({"すべて", "A", "B"}, window.ListBox1.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
                       Assert.Equal({"a1", "b1"}, GridRows(window).Select(Function(r) CStr(r(2))).ToArray())
                   End Sub)
    End Sub
End Class
