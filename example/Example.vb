''' <summary>
''' Fills one Human, prints a few of its fields, then shows the rejection of an overlong value.
''' </summary>
Module Example

    Sub Main()
        Dim objHuman As New Human(40)
        objHuman.pstrFamilyName = "山田"
        objHuman.pstrFirstName = "太郎"
        objHuman.pstrFurigana = "やまだたろう"
        objHuman.pstrZip = "123-4567"
        objHuman.pstrAddress1 = "東京都千代田区1-1"
        objHuman.pstrMail = "taro@example.com"

        Console.WriteLine(objHuman.pstrFamilyName & " " & objHuman.pstrFirstName & _
                          " (" & objHuman.pstrFurigana & ")")
        Console.WriteLine("〒" & objHuman.pstrZip & " " & objHuman.pstrAddress1)
        Console.WriteLine(objHuman.pstrMail)

        ' 郵便番号は8文字まで
        Try
            objHuman.pstrZip = "123-45678"
        Catch ex As IncorrectPropertyException
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Module
