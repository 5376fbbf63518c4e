' Event data holding a string, a length and a single-character flag, all fixed in the constructor
' and exposed through read-only properties.
Option Strict Off
Option Explicit On 
Namespace ImeComposition
Public Class ConvertedEventArgs
    Inherits EventArgs

    Private yomi As String   '読み値
    Private bSingle As Boolean  '単一文字モード指定
    Private yomiLength As Integer = 0  '読み文字数

    ''' <summary>
    ''' friLen is stored as given and not taken from f, so YomiLen need not equal the length of
    ''' YomiString.
    ''' </summary>
    Public Sub New(ByVal f As String, ByVal singleFlag As Boolean, ByVal friLen As Integer)
        MyBase.New()
        yomi = f
        bSingle = singleFlag
        yomiLength = friLen
    End Sub

    Public ReadOnly Property YomiString() As String
        Get
            YomiString = yomi
        End Get
    End Property

    Public ReadOnly Property YomiLen() As Integer
        Get
            YomiLen = yomiLength
        End Get
    End Property

    Public ReadOnly Property IsSingleChar() As Boolean
        Get
            IsSingleChar = bSingle
        End Get
    End Property

End Class
End Namespace
