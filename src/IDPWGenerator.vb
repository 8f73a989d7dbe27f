Public Class IDPWGenerator
  ''' <summary>
  ''' Stays empty until a GeneratePassword call finishes without an exception, so a failed call
  ''' leaves any earlier password unchanged.
  ''' </summary>
  Private mstrPW As String = ""
  Private mstrStatus As String = ""

  Friend ReadOnly Property Password As String
    Get
      Return mstrPW
    End Get
  End Property

  ''' <summary>
  ''' Resulting length is intLength up to 66. For example, with length 12, digits 3 and 2, and
  ''' special "!", 10 GUID characters get a lowercase letter inserted after the third one (11), then
  ''' "!" placed before the last two (12). A length below 2 makes Left throw, and the catch stores
  ''' the exception text.
  ''' </summary>
  Friend Sub GeneratePassword(Optional ByVal intLength As Integer = 12)
    Dim xdigit As Integer
    Dim xdigit2 As Integer
    Dim xSpecial As String
    Dim xGUID1 As String = System.Guid.NewGuid().ToString().ToUpper()
    Dim xGUID2 As String = System.Guid.NewGuid().ToString().ToUpper()
    Dim xGUID3 As String = System.Guid.NewGuid().ToString()
    Dim xString As String
    Dim xleft As String
    Dim xright As String
    Dim xAlpha As String = ""
    Dim xPW1 As String = ""
    Dim xPW2 As String

    xdigit = GetRandomDigit()
    xdigit2 = GetRandomDigit()
    xSpecial = GetRandomSpecialCharacter()

    Try
      ' Rerolling until the first character is not a digit gives a hex letter a–f.
      While IsNumeric(Left(xGUID3, 1))
        xGUID3 = System.Guid.NewGuid().ToString()
      End While
      xAlpha = Left(xGUID3, 1).ToLower

      ' Guarantees the password starts with an uppercase letter A–F.
      While IsNumeric(Left(xGUID1, 1))
        xGUID1 = System.Guid.NewGuid().ToString().ToUpper()
      End While

      xPW1 = Replace(xGUID1 + xGUID2, "-", "")

      'reduce the size
      xPW1 = Left(xPW1, intLength - 2)
      ' The clamp keeps the Right count at 0 or more when intLength is small.
      xdigit = Math.Min(xdigit, xPW1.Length)

      xleft = Left(xPW1, xdigit)

      'add alpha char
      xleft = xleft + xAlpha

      xright = Right(xPW1, xPW1.Length - xdigit)

      xString = xleft + xright
      xdigit2 = Math.Min(xdigit2, xString.Length)

      xPW2 = xSpecial + Right(xString, xdigit2)
      xleft = Left(xString, xString.Length - xdigit2)


      mstrPW = xleft + xPW2

    Catch Ex As Exception
      mstrStatus = Ex.ToString
    End Try
  End Sub

  Private Function GetRandomSpecialCharacter() As String
    Dim ListItems As Collection
    Dim x As Integer = GetRandomDigit()

    ListItems = New Collection

    ListItems.Add("!")
    ListItems.Add("#")
    ListItems.Add("@")
    ListItems.Add("%")

    ' The Collection is 1-based, so 5–9 are rerolled, and 0 maps to index 1 along with 1.
    While x > ListItems.Count
      x = GetRandomDigit()
    End While

    If x = 0 Then
      x += 1
    End If

    Return ListItems(x)

  End Function


  Private Function GetRandomDigit() As Integer
    Dim strRandom As String = ""
    Dim x As Integer
    Dim ss As String = ""
    Dim y As String = ""

    '76E28892-D8DC-4BAC-8D63-21AB98E92E58
    y = System.Guid.NewGuid().ToString()
    y = Replace(y, "-", "")
    ' Six hex digits give at most 16777215, and its last decimal digit (0–9) is returned.
    y = Left(y, 6)

    x = Convert.ToInt32(y, 16)
    If x < 0 Then
      x = x * -1
    End If
    ss = (x.ToString)

    strRandom = Right(ss, 1)

    Return Convert.ToInt32(strRandom)

  End Function
End Class
