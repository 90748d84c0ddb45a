''' <summary>
''' Checks that Parse_Page_Data returns the text between an opening marker and the next closing
''' marker, given as "open|close", and an empty string when the opener is absent or never closed.
''' </summary>
Public Class SharedModuleTests

    <Fact>
    Public Sub Parse_Page_Data_gives_the_text_between_the_markers_or_nothing()
        Dim my_Line As String = "#ck# #desc#Sea and Coast# #tag#sea# #group#Landscapes# #file#sea.txt#"
        Assert.Equal("sea", Parse_Page_Data(my_Line, "#tag#|#", False, False, False, True))
        Assert.Equal("Sea and Coast", Parse_Page_Data(my_Line, "#desc#|#", False, False, False, True))
        Assert.Equal("", Parse_Page_Data(my_Line, "#row#|#", False, False, False, True))
        Assert.Equal("", Parse_Page_Data("#tag#sea", "#tag#|#", False, False, False, True))
    End Sub

End Class
