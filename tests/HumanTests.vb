''' <summary>
''' One test for each job of Human: holding a record, the fixed limits, the address limit given
''' to New, and the reading rule chosen by pblnkanji.
''' </summary>
Public Class HumanTests

    ' Stores a value at the limit, then checks that one character more is rejected with the
    ' given message and that the stored value stays.
    Private Sub AssertLimit(ByVal objHuman As Human, ByVal strProperty As String, _
                            ByVal intLimit As Integer, ByVal strMessage As String)
        ' Builds a value of exactly intLimit characters (for example 28 'a's for pstrRName), so
        ' the first store sits on the limit and the one after it is intLimit+1.
        Dim strValue As String = New String("a"c, intLimit)
        ' CallByName with CallType.Let sets the property named by the string, so one helper serves
        ' every property in the theory data.
        CallByName(objHuman, strProperty, CallType.Let, strValue)
        Assert.Equal(strValue, CStr(CallByName(objHuman, strProperty, CallType.Get)))

        ' Both the exception type and its message are checked, because each property has its own
        ' message text.
        Dim objException As IncorrectPropertyException = Assert.Throws(Of IncorrectPropertyException)( _
            Sub() CallByName(objHuman, strProperty, CallType.Let, strValue & "a"))
        Assert.Equal(strMessage, objException.Message)
        ' Reading again after the failed set shows that the rejected value did not replace the one
        ' stored at the limit.
        Assert.Equal(strValue, CStr(CallByName(objHuman, strProperty, CallType.Get)))
    End Sub

    <Fact>
    Public Sub HoldsContactRecord()
        Dim objHuman As New Human(40)
        objHuman.pstrFamilyName = "山田"
        objHuman.pstrFirstName = "太郎"
        objHuman.pstrFurigana = "やまだたろう"
        objHuman.pstrRName = "Taro Yamada"
        objHuman.pblnSex = True
        objHuman.pdteBirth = #4/1/1990#
        objHuman.pstrZip = "123-4567"
        objHuman.pstrAddress1 = "東京都千代田区1-1"
        objHuman.pstrAddress2 = "第一ビル101"
        objHuman.pstrTele = "03-1234-5678"
        objHuman.pstrKeitai = "090-1234-5678"
        objHuman.pstrMail = "taro@example.com"

        Assert.Equal("山田", objHuman.pstrFamilyName)
        Assert.Equal("太郎", objHuman.pstrFirstName)
        Assert.Equal("やまだたろう", objHuman.pstrFurigana)
        Assert.Equal("Taro Yamada", objHuman.pstrRName)
        Assert.True(objHuman.pblnSex)
        Assert.Equal(#4/1/1990#, objHuman.pdteBirth)
        Assert.Equal("123-4567", objHuman.pstrZip)
        Assert.Equal("東京都千代田区1-1", objHuman.pstrAddress1)
        Assert.Equal("第一ビル101", objHuman.pstrAddress2)
        Assert.Equal("03-1234-5678", objHuman.pstrTele)
        Assert.Equal("090-1234-5678", objHuman.pstrKeitai)
        Assert.Equal("taro@example.com", objHuman.pstrMail)
    End Sub

    <Theory>
    <InlineData("pstrRName", 28, "ローマ字は28文字以内で入力してください")>
    <InlineData("pstrZip", 8, "郵便番号は8文字以内で入力してください")>
    <InlineData("pstrTele", 12, "電話番号を12文字以内で入力してください")>
    <InlineData("pstrKeitai", 13, "携帯電話番号を13文字以内で入力してください")>
    <InlineData("pstrMail", 30, "メールアドレスを30文字以内で入力してください")>
    Public Sub FixedLimitsRejectOneCharacterMore(ByVal strProperty As String, _
                                                 ByVal intLimit As Integer, ByVal strMessage As String)
        ' Each case gets a fresh Human, so a value stored by one case cannot affect another.
        AssertLimit(New Human(40), strProperty, intLimit, strMessage)
    End Sub

    <Fact>
    Public Sub AddressLimitIsTheNumberGivenToNew()
        Dim objHuman As New Human(10)
        ' Both address fields use the same limit of 10 taken from New and share one message.
        AssertLimit(objHuman, "pstrAddress1", 10, "住所は10文字以内で入力してください")
        AssertLimit(objHuman, "pstrAddress2", 10, "住所は10文字以内で入力してください")
    End Sub

    <Fact>
    Public Sub ReadingRuleFollowsPblnkanji()
        Dim objHuman As New Human(40)
        ' True, the default: an empty reading is taken.
        AssertLimit(objHuman, "pstrFurigana", 18, "ふりがなは18文字以内で入力してください")
        ' With pblnkanji True, an empty reading is stored and read back unchanged.
        objHuman.pstrFurigana = ""
        Assert.Equal("", objHuman.pstrFurigana)

        ' False: an empty reading is rejected like an overlong one.
        objHuman.pblnkanji = False
        ' After pblnkanji becomes False the limit stays 18, but the message changes.
        AssertLimit(objHuman, "pstrFurigana", 18, "カタカナの名前を18文字以内で入力してください")
        ' An empty reading now fails with the same message as an overlong one.
        Dim objException As IncorrectPropertyException = Assert.Throws(Of IncorrectPropertyException)( _
            Sub() objHuman.pstrFurigana = "")
        Assert.Equal("カタカナの名前を18文字以内で入力してください", objException.Message)
        ' A one-character katakana reading is still accepted under the False rule.
        objHuman.pstrFurigana = "ヤ"
        Assert.Equal("ヤ", objHuman.pstrFurigana)
    End Sub

End Class
