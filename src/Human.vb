' Holds one person's contact details in memory and checks string lengths as values are assigned.
' Most string setters compare Value.Length with a limit held in a field. When the limit is
' exceeded, they throw IncorrectPropertyException with a Japanese message that includes the limit,
' and the previously stored value stays unchanged. Both address setters share a limit supplied to
' the constructor rather than a fixed one. The furigana setter reads the flag exposed by
' pblnkanji, so that flag must be set before the reading is assigned for its rule to apply.
Option Strict On
Option Explicit On

''' <summary>
''' Raised by the Human setters on a length violation; the text passed to the constructor becomes
''' the inherited Message that callers can show.
''' </summary>
Public Class IncorrectPropertyException ' User-defined exception class.
    Inherits ApplicationException

    Private mstrMessage As String
    Public Sub New(ByVal strMessage As String)
        MyBase.New(strMessage)
    End Sub
End Class

Public Class Human

#Region " Constant "
    ''' <summary>
    ''' Limits are counted in String.Length units, so each kana, kanji or ASCII character counts as
    ''' one; for example the 12-character phone limit accepts 03-1234-5678 but rejects one more
    ''' digit.
    ''' </summary>
    Private mcintFamilyNameLength As Integer = 5
    Private mcintFirstNameLength As Integer = 5
    Private mcintFuriganaLength As Integer = 18
    Private mcintRNameLength As Integer = 28
    Private mcintZipLength As Integer = 8
    Private mcintTeleLength As Integer = 12
    Private mcintKeitaiLength As Integer = 13
    Private mcintMailLength As Integer = 30
#End Region


#Region " Variable(Private) "

    ''' <summary>
    ''' Defaults to True, so the furigana setter accepts an empty string until pblnkanji is set to
    ''' False.
    ''' </summary>
    Private mblnKanji As Boolean = True
    Private mstrFirstName As String = ""
    Private mstrFamilyName As String = ""
    Private mstrFurigana As String = ""
    Private mstrRName As String = ""
    Private mblnSex As Boolean
    Private mdteBirth As Date
    Private mstrZip As String = ""
    Private mstrAddress1 As String = ""
    Private mstrAddress2 As String = ""
    Private mstrTele As String = ""
    Private mstrKeitai As String = ""
    Private mstrMail As String = ""
    Private mstrName As String = ""
    Private mintAge As Integer = 0
    ''' <summary>
    ''' Set only by the constructor and read by both address setters for the check and for the
    ''' message text.
    ''' </summary>
    Private mintAddressLength As Integer = 0

#End Region

    'Constractor 
    Public Sub New(ByVal intLength As Integer)
        ' The address limit for both address setters. For example, New(40) rejects a 41-character
        ' address with a message that shows 40.
        mintAddressLength = intLength
    End Sub

#Region " Property "


    ''' <summary>
    ''' Changing this flag does not recheck a reading already stored; it only affects later
    ''' assignments to pstrFurigana.
    ''' </summary>
    Public Property pblnkanji() As Boolean
        Get
            Return mblnKanji

        End Get
        Set(ByVal Value As Boolean)
            mblnKanji = Value
        End Set
    End Property

    '名前  


    Public Property pstrFirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal Value As String)
            mstrFirstName = Value
        End Set
    End Property

    '苗字  


    Public Property pstrFamilyName() As String
        Get
            Return mstrFamilyName
        End Get
        Set(ByVal Value As String)
            mstrFamilyName = Value
        End Set
    End Property

    'ふりがな


    Public Property pstrFurigana() As String

        Get
            Return mstrFurigana
        End Get
        Set(ByVal Value As String)
            '漢字データ
            If mblnKanji = True Then
                ' With the flag True only the upper bound applies: an 18-character reading is
                ' stored, a 19-character one throws.
                If Value.Length > mcintFuriganaLength Then
                    Throw New IncorrectPropertyException( _
                        "ふりがなは" & mcintFuriganaLength.ToString & _
                        "文字以内で入力してください")
                Else
                    mstrFurigana = Value
                End If

                '英語データ
            Else
                'size check
                ' When pblnkanji is False, an empty reading is rejected as well as an overlong
                ' one. When it is True, an empty string is accepted.
                If Value.Length = 0 Or Value.Length > mcintFuriganaLength Then
                    Throw New IncorrectPropertyException( _
                                "カタカナの名前を" & mcintFuriganaLength.ToString & _
                                "文字以内で入力してください")
                Else
                    mstrFurigana = Value
                End If
            End If


        End Set
    End Property

    ' ローマ字  


    Public Property pstrRName() As String
        Get
            Return mstrRName
        End Get
        Set(ByVal Value As String)
            ' Only an upper bound of 28 is enforced, so an empty string is stored.
            If Value.Length > mcintRNameLength Then
                Throw New IncorrectPropertyException( _
                    "ローマ字は" & mcintRNameLength.ToString & _
                    "文字以内で入力してください")
            Else
                mstrRName = Value
            End If

        End Set
    End Property


    Public Property pblnSex() As Boolean
        Get
            Return mblnSex
        End Get
        Set(ByVal Value As Boolean)
            mblnSex = Value
        End Set
    End Property

    ' 生年月日


    Public Property pdteBirth() As Date
        Get
            Return mdteBirth
        End Get
        Set(ByVal Value As Date)
            mdteBirth = Value
        End Set
    End Property

    ' 郵便番号


    Public Property pstrZip() As String
        Get
            Return mstrZip
        End Get
        Set(ByVal Value As String)
            ' With a limit of 8, 123-4567 is stored, while 123-45678 throws and the old value
            ' remains.
            If (Value.Length > mcintZipLength) Then
                Throw New IncorrectPropertyException( _
                    "郵便番号は" & mcintZipLength.ToString & _
                    "文字以内で入力してください")
            Else
                mstrZip = Value
            End If
        End Set
    End Property

    '住所1 


    Public Property pstrAddress1() As String
        Get
            Return mstrAddress1
        End Get
        Set(ByVal Value As String)
            ' Only Value.Length is tested, so assigning Nothing to this or any checked setter
            ' raises NullReferenceException rather than IncorrectPropertyException.
            If Value.Length > mintAddressLength Then

                Throw New IncorrectPropertyException( _
                    "住所は" & mintAddressLength.ToString & _
                    "文字以内で入力してください")

            Else
                mstrAddress1 = Value
            End If
        End Set
    End Property

    ' 住所2 


    Public Property pstrAddress2() As String
        Get
            Return mstrAddress2
        End Get
        Set(ByVal Value As String)

            ' Checked against the same constructor limit as the first address line, so each line
            ' may reach that length independently.
            If Value.Length > mintAddressLength Then
                Throw New IncorrectPropertyException( _
                        "住所は" & mintAddressLength.ToString & _
                        "文字以内で入力してください")
            Else
                mstrAddress2 = Value
            End If
        End Set
    End Property

    ' 電話番号1


    Public Property pstrTele() As String
        Get
            Return mstrTele
        End Get
        Set(ByVal Value As String)
            If Value.Length > mcintTeleLength Then
                Throw New IncorrectPropertyException( _
                    "電話番号を" & mcintTeleLength.ToString & _
                    "文字以内で入力してください")
            Else
                mstrTele = Value
            End If
        End Set
    End Property

    '携帯電話番号 


    Public Property pstrKeitai() As String
        Get
            Return mstrKeitai
        End Get
        Set(ByVal Value As String)
            ' A limit of 13 fits a hyphenated mobile number such as 090-1234-5678 exactly; one
            ' more character throws.
            If Value.Length > mcintKeitaiLength Then
                Throw New IncorrectPropertyException( _
                    "携帯電話番号を" & mcintKeitaiLength.ToString & _
                    "文字以内で入力してください")
            Else
                mstrKeitai = Value
            End If
        End Set
    End Property

    ' メールアドレス1


    Public Property pstrMail() As String
        Get
            Return mstrMail
        End Get
        Set(ByVal Value As String)
            ' Only length is tested; any text of up to 30 characters is stored, with no check of
            ' its format.
            If Value.Length > mcintMailLength Then
                Throw New IncorrectPropertyException( _
                    "メールアドレスを" & mcintMailLength.ToString & _
                    "文字以内で入力してください")
            Else
                mstrMail = Value
            End If
        End Set
    End Property


#End Region

End Class
