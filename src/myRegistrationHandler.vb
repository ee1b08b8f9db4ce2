' Checks a registration code against a name by deriving the expected code from the name and
' comparing the two strings. GenerateCode reduces the name to lowercase letters and weights each
' letter from a fixed table. It then joins two sums of those weights into a code made of a prefix,
' the first sum, a hyphen and the second sum.
Imports System
Imports System.Xml.Serialization
Imports System.net
Imports System.Windows.Forms
Public Class myRegistrationHandler

    ''' <summary>
    ''' Returns False for an empty code or name; otherwise both are trimmed and the code must equal
    ''' GenerateCode's result exactly, case included.
    ''' </summary>
    Public Shared Function myValidateCode(ByVal inRegCode As String, ByVal inRegName As String)

        If inRegCode = "" Or inRegName = "" Then
            Return False
        End If

        'Call GenerateCode function
        Dim tempCode As String = myRegistrationHandler.GenerateCode(Trim(inRegName))

        If tempCode = Trim(inRegCode) Then
            Return True
        End If

        Return False
    End Function

    'this function will generate a code based on whatever is passed as a parameter.
    Public Shared Function GenerateCode(ByVal passedName As String)
        Dim myNumberCollection As New Collection
        Dim myCode As String
        Dim myName As String
        Dim tempChar As Char
        Dim myNumber1 As Integer = 0
        Dim myNumber2 As Integer = 0
        Dim myCodeString As String
        Dim myCharNumber As Integer
        Dim myCharAdder As Integer

        ' Trimming, lowercasing and removing spaces make names that differ only in case or spacing
        ' give the same code.
        myName = Trim(passedName)

        'convert to all lower case, might be unnecessary
        myName = myName.ToLower

        'remove spaces, we dont want to create strings with spaces in them
        myName = myName.Replace(" ", "")

        If myName Is "" Then
            Return ""
        End If

        'remove any special charaters, such as !@#$%^&*()_+ or whatever
        Dim myNameClean As String
        Dim myChar As String
        Dim avg As Integer

        ' Only characters that compare between "a" and "z" are kept, so digits and punctuation are
        ' dropped before weighting.
        For myCharAdder = 0 To myName.Length - 1
            myChar = myName.Chars(myCharAdder)

            If myChar >= "a" And myChar <= "z" Then
                myNameClean = myNameClean & (myChar)
            Else
                myNameClean = myNameClean & ("")
            End If
        Next

        If myNameClean Is "" Then
            Return ""
        End If

        ' Weights are stored with the letter as the key, and the loops below look each letter up
        ' by that key.
        myNumberCollection.Add(16, "a", Nothing, Nothing)
        myNumberCollection.Add(85, "b", Nothing, Nothing)
        myNumberCollection.Add(16, "c", Nothing, Nothing)
        myNumberCollection.Add(8, "d", Nothing, Nothing)
        myNumberCollection.Add(2, "e", Nothing, Nothing)
        myNumberCollection.Add(53, "f", Nothing, Nothing)
        myNumberCollection.Add(33, "g", Nothing, Nothing)
        myNumberCollection.Add(5, "h", Nothing, Nothing)
        myNumberCollection.Add(55, "i", Nothing, Nothing)
        myNumberCollection.Add(13, "j", Nothing, Nothing)
        myNumberCollection.Add(54, "k", Nothing, Nothing)
        myNumberCollection.Add(5, "l", Nothing, Nothing)
        myNumberCollection.Add(85, "m", Nothing, Nothing)
        myNumberCollection.Add(16, "n", Nothing, Nothing)
        myNumberCollection.Add(47, "o", Nothing, Nothing)
        myNumberCollection.Add(58, "p", Nothing, Nothing)
        myNumberCollection.Add(33, "q", Nothing, Nothing)
        myNumberCollection.Add(11, "r", Nothing, Nothing)
        myNumberCollection.Add(8, "s", Nothing, Nothing)
        myNumberCollection.Add(16, "t", Nothing, Nothing)
        myNumberCollection.Add(73, "u", Nothing, Nothing)
        myNumberCollection.Add(57, "v", Nothing, Nothing)
        myNumberCollection.Add(25, "w", Nothing, Nothing)
        myNumberCollection.Add(2, "x", Nothing, Nothing)
        myNumberCollection.Add(54, "y", Nothing, Nothing)
        myNumberCollection.Add(65, "z", Nothing, Nothing)

        'set avg
        avg = 2118

        myCodeString = "TVO"

        ' The first sum adds each letter's weight plus avg, and the second adds each weight times
        ' avg. For a three-letter name whose weights total 100, the first sum is 100 + 3*2118 =
        ' 6454 and the second is 100*2118 = 211800.
        For Each tempChar In myNameClean
            myNumber1 = myNumber1 + (myNumberCollection.Item(tempChar) + avg)
        Next

        For Each tempChar In myNameClean
            myNumber2 = myNumber2 + (myNumberCollection.Item(tempChar) * avg)
        Next

        ' With the sums above, the result is the prefix followed by 6454-211800.
        myCode = myCodeString & myNumber1 & "-" & myNumber2

        Return myCode
    End Function

End Class
