Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Dialog4 is a key-entry dialog that accepts a typed key in one of two ways. The first is a
''' weighted digit-sum check built from the polynomial function lI. The second is a successful AES
''' decryption of any of 80 stored ciphertexts, using the key as the password. chk_pass runs the
''' checks, DecryptString and GenerateKeyFromPassword turn the key into an AES key and IV, and the
''' OK handler acts on the result. Form1's title is shared state that a successful decryption
''' appends to.
''' </summary>
Public Class Dialog4

    ''' <summary>
    ''' Returns True on the first check that passes, in this order: length 6, then the weighted
    ''' digit sum, then a decryption attempt against lset(1) to lset(max). Any other input falls
    ''' through to False.
    ''' </summary>
    Private Function chk_pass(path As String) As Boolean
        ' The array has 301 slots, but only indexes 1 to 80 are filled and read, because the loop
        ' below stops at max; index 0 is never used.
        Dim lset(300) As String
        Dim max = 80
        Dim ad As Integer

        lset(1) = "IeHBZEC7eVfcOLJhM/z7QiWDn/zc/WOdfG2TTSJC9LZW1YjOHvD6pAo/DOnH5Dib"
        lset(2) = "pATp4mgWgyR/BsdKN/44QkwfOzHwPGmDf3DqVk42VpU="
        lset(3) = "xj3LnX7vSMvrkT5bHYZYG72ac8GSGe5ZBM2EJMZ+7eTC93cCL97X1p8A2w+LaSdO"
        lset(4) = "MC9V0kmNRBdcyoxLDn5MOF8Rv2mI5g++60vhQCBHPKs="
        lset(5) = "haO8agQOfGISVumVj2KczJGd0K/iL6cO8OTl1Sn6VRk="
        lset(6) = "0AN7xUPqnsONeeuOvVPD/AozXR/ev4QRVK5Z0Qrci1Q="
        lset(7) = "SaXZkO0lS8njAcRas73nJYvi9yUVKTWV1akaQVxeDEipN5nJRnEvGBTjM7TjUWAbuKJXvogaMRVoNh/vhezNTA=="
        lset(8) = "jx8CqOS8ktaU0vFVO3m0KF4MJ85acTkW+hfkv1oUc0Tijq+u7uYrCeFezjzBY4KEaucyTKjjzQGJYkR6bgDsSA=="
        lset(9) = "2wDhbFVRd5Ogz709x2o5+RtZekNfho9u9ZSPO6JZ4Ik="
        lset(10) = "k6kQCb53iQ1R2nR/OdLe8IWxof9WNusugFfj3V9UwGA="
        lset(11) = "sQEFluxLTUz/6vGj4Yn/HeTBAp19YM4JglXfseAP0IsJ60K2XBy7SJPI5RFUKJbj"
        lset(12) = "jDVfZ/rH5SkC7WR3ape0di01jSlRBTZ3tg+je4ul7PqW9ga/941A7RUA90NqclRUrx9n5VTJQGDTE+KgxTDGuA=="
        lset(13) = "nEUjhLSEMTXXBVhkNWNIKEXz5E6DiOe55gHrdjIgdhC8PWe40Z2xXkG/a85O7CV/19vXtxPerHqNPevT7CcP/g=="
        lset(14) = "SGlRBXhBWu0/SYN/JM4BDQSzInLx/mZfYdkhIMVtRZKIg/sKZXdMcTX0klZQ37hDHPmG9XLk5F6wWgJrpGQq/iRXB0YlP/HRCWt9UC/Pz5w="
        lset(15) = "T0ieXAj/QJEANdtV9Z4jiA=="
        lset(16) = "2dIqhpvpsuwqJ0err9MasUhe0tWKf1CwCd/sdT3VnsY="
        lset(17) = "kIU4ADEhyEQmmK8cX8q27qUeXHUYQTWj82D0r6fDrlKO9/8HeW73ZE9hCULTFpIE"
        lset(18) = "N0GIs1tqlC8UVr974qvOlZNxPtxhNg8KWft3uJZaidg="
        lset(19) = "bXdWE/2UOlvD4t6jK4XP/2N68KApzbyHTaUKrytIkb4="
        lset(20) = "Pd6aSHm1wzv0qQdYwBICES3CfY80t8mpFcBcS8ReMf3COJWIm6vKK1fRg/IhVFbt"
        lset(21) = "CMavfd3mIpBY8cV899v/FzDpKYjOGXMQyLR6J3QznCg="
        lset(22) = "KxACqVf5Bn8CQpQFA2UrKmF/7xM+HKvkZevpzY9PUR5EKfztiCnfHVtGGTVSRmlV"
        lset(23) = "Nce9YuHusCdcX3O6Uc9zkn4rl1pYJdBQLkI4CE5ji/0="
        lset(24) = "p8IkoZvI+6BHSM4QDK5k+U4SLiyEB9jIl4HdiOko+yU="
        lset(25) = "91x8ATuov0Q8/Ppj941kuwMcBP3sJ6SU+fYJHvFblNU="
        lset(26) = "uTBkLA7ugQec813GjIEZhoiqApUhfzEMa2/PLIfjM5wPiidAw0ms9Mz9Pn1m5Tv33hyMZL87WCR1JoUeevUfNA=="
        lset(27) = "g7uQBgSH7OxlQN5qxwK1H4OCJSLJsmv5ldIGDy536m4rKJqV0fyuJ5AxBp3bpgZv"
        lset(28) = "7PMdjsnyHYwy8c+sShJhDr15uAa4tB7/cz7UPwqtrm4="
        lset(29) = "Py2GCKnE5G1g3ka2S/2MMjeUureh00QXCvaBFDvhh34="
        lset(30) = "tezNdeQlJbq2kpv4ZctZnj+GBla8aCGAUEhMCW2epeNY/nDTR4Oz5cNKY3KBgiw8"
        lset(31) = "SYE/aBbdCoxPsCSY6Xi+/3JADLXoHA8t0rXL591nDSWJsj+42R6sItTSs8xRI+ZL"
        lset(32) = "gNaNjAjNXjLZzdEfuzhvCUxf7+LU1MS1SgUcmpXNnHivMlkNkeK+ukveBJF/LXdL"
        lset(33) = "pAt5b2fZx0c7UQKqH5vyZFbMearqH/4rHBAnJpugTc0="
        lset(34) = "bRrlID3kpUXEkkcje+kFnCFuYhTvEZs3/eVR4BOq0vo="
        lset(35) = "FveAHTkyOEWd5+hrjzzKToadmt2B1Gge+y7/J4J/Eb/QCxho8C2MtHbg9KECA4i+"
        lset(36) = "6+6ERSP4Q8bPpogiKWMRap4UI4se5Cy5GD4tLSLhWPE="
        lset(37) = "q8xEAsZ+ujVeYWUlM76YY+sc4QjxqdY52zi46OgR4j815kOvFucQEP/y2+3eOtrj"
        lset(38) = "Nj3ty58vFjQHOfQrXHOjIDBqZgN/+m5xczo3Rt98B1V2aN5U6G/ga4x1jZKQR8OX"
        lset(39) = "99Y1gG4b5+FLF9ZzAi3rOLko6dS0uok2Lw+88pKel7UaO06pvjdpi7XH2PG/QTc3"
        lset(40) = "Sv/j6AUFJJ92eoG2HN8RcMsbtwP6WI69ZbULmgSqWxp2O4r1Qdoc3jCE64cNeCfU"
        lset(41) = "39nGaKrJeODHyxnglKOXgsSERY7oIA6xH5fikgu6SPkWO7P2ltIcCiKFQ+AZxoNK"
        lset(42) = "8f77m5HjWO2/cF1Uukbw40hQPWz/fTKzniWl4noSwak="
        lset(43) = "TlI++fcs5v6zCvsR07u3Tv2l7JIIifHDmsmhdQt/bhI="
        lset(44) = "b2sDQTYh/O9CW70jRM/UGkwc1mu8LeWlek73ZS3k1M0="
        lset(45) = "4cg+cJmqzpz613ms9rWQKGrOy1P+IE/FX2+RC0/2cHkIYJhGLi0JAWPEzPZcSNjY"
        lset(46) = "57RSgQXGBUFgUd8lZfUKWA=="
        lset(47) = "MGy2o9wbiToaG1hLPoL8H5Ywh/tM/V87LwXKLttqoJXb1Ghpp9o7ACZKpiYAP2gu"
        lset(48) = "tI5PeZpsyOh3zL7JXTP/CxE8wMZ5vIeLkDDB/2mRiahPR93xTa5nmiS6u8emRwqu"
        lset(49) = "cSvOdQrVtMN7o9Td/7LWBeLnRRGIwqpD+P1aAYU8EScyUuAoGstdyKl7dkRQGRrc"
        lset(50) = "1nL3D5JQt6srZAwvk7IN1APEes5FbzKd5laIXjCnhQ0="
        lset(51) = "LctZx/M0hFSDh+krYVmiyn6GK9OtjPMXjaipHl/4Mho="
        lset(52) = "sCiBmRZz4pZ2L0tK/94DwTZjpTDOkla1a+vU8cpLQUc="
        lset(53) = "LF5/HBnd3kT+5T6F9mXs99tunWG+dNGdHu/9ixl19zolhgMq4bpLgLhDFhFj23BR"
        lset(54) = "zmX8yO2O1s6ORjlp/uQ77IRbr3MCW5MaNN8e6rsZQQY32qn7mlGPwmJciGX1j7pj"
        lset(55) = "YIWdMuBV6fp+CSRsQnmJpoAeVVB68w9Hk0QyHZT9IwA="
        lset(56) = "zPBOhq7NlLe/wJnXrhzJQFs9aBluHpgAMl4fNTMV+H8="
        lset(57) = "6cyE3fPVxdenSbiAGQcuhlUF5NCeJFF0JZwSe+zZCmY="
        lset(58) = "AIUPY+N/cWfmnezwh/1rDib0YEQ/K9kwoIpBxCWFaJihABKkhxQzUrFrqCu89ohV"
        lset(59) = "BramsRaI0r7W6UEIx0Dv/WMbKMF5XTfIjh89sET83yY="
        lset(60) = "GLIQ4QXS6j6/3VTfwhqU1qUKLKERxfhw8uZpkh+hl1c="
        lset(61) = "2kZCv4Bb0/ZijvA8rYYIhA=="
        lset(62) = "6xm9hFSBD2adGuZHFxVCPw=="
        lset(63) = "qTSYJHgJgeTvLFstg1VWfLbnLnuVZFhv0D//cmX4R5A="
        lset(64) = "gFDaGK4I1LAUn6lDNLN+N95I6lEoQVKWB/DLdjn+gKzCBUwKXejG90K7kqcDg5Db"
        lset(65) = "fh4eHmJqZvKQoP5sjcDum1qWqPeXWChuC9cLIUBmzpQm/3Q4q6+U5gN1UklCW5kl"
        lset(66) = "J3gfltfClk7xzX4cLCzbDgLcRJqsipJFRLFtwtxyeXsKi25ugoyt+ixNHjASdd0b"
        lset(67) = "9WrvRJkl5GmFlynjXR46jvkYvh+zq6/fLn+AcOwBQ7iXVAePvLGKT7QDyOf2bt1g"
        lset(68) = "22zmAchbbXUb3Eq7dcE0Z7c+0sMiENZrnY1I49PP1xu2jcBYs5CsLhPufRrSZ6Rn"
        lset(69) = "fh+j343vU6HpqbBLJRAEui1xQQ7Ny/7WilmBtPCAJnuKebuFh3o96tF+QLig80j8"
        lset(70) = "WH+Z5CXkPirYOxjAplBxhKE+qb4F25dyd8Ra+Qu8sLI="
        lset(71) = "wsDWxi5mXwvow/4Aby3JkQhDAUjNEw4LHiRXFlmNPws="
        lset(72) = "Ov8XYcgz+7jeVPoqGYUdaSUw5id+xaia19nUpWH8Hj+43DEZc2pzEYe3wGoh6qE5"
        lset(73) = "+FVsFV0BZLCMWdlUEw8Qy7YrgETZKxKnBJsnFoXFDkU2uhmjuN8FFhsfk2aABUBOFWfA+Scb9MZHNepaW1o8gQ=="
        lset(74) = "/SnPfLMQbKsE4T1Q3gxdY6VGhsQ8u0+fTXGo6xGwVsjlWzt+YOrCrz4mtT5fXODhDKY7InLzILlsowaVAxcsRA=="
        lset(75) = "ijywiV6X/+pMwfBZ/yDk8g1vC/S1vW1Sd2Dq98z8VZk="
        lset(76) = "kiStOab1v/8WHqFlJ92qgBmbmoEAmKVzWT31VGsEbA2RyAs7Wy8l7of5M+EAWs+B"
        lset(77) = "tXLcQRM4Nh+N9FfYe97U7ZA78UBwKWNBa3+gKfqJK88bx9boocwtH6SkMjuj7SGY"
        lset(78) = "Hdu0gvxaSe/eS+bvkE1YQ7RY/c8HCi+GGxdcKFVcAIXsmcQNVo8+qkbmz6HfkcId"
        lset(79) = "EutNis0KhUHzWWYTXPVbn6C+dcDQvd7kBfKhWK729Xc="
        lset(80) = "+O3LZkvNv3CXizkJINC1N5oqGpe9Z8aaaj39toKt73c="

        chk_pass = False

        Dim tmp As String
        Dim enc As String
        Dim e As Integer


        ' Only leading and trailing spaces are removed, so the six characters counted next are the
        ' ones inside the trimmed text.
        tmp = LTrim(RTrim(path))
        ad = 0
        If Len(tmp) = 6 Then

            ' Each character position e is weighted by lI(e), for e from 1 to 6; Val of a
            ' non-digit character yields 0, so such a character adds nothing to ad.
            For e = 1 To 6
                '指定した文字番目の文字列を取得,それを数値化して、
                '関数liの引数値に使う。
                ad = ad + lI(e) * Val(Mid(tmp, e, 1))
            Next

        Else
            chk_pass = False
            Exit Function
        End If

        ' Both accepted totals come from lI itself, so changing lI changes the weights and the
        ' targets together; a key passing this test never reaches the decryption loop.
        If (ad = lI(7) + 40) Or (ad = (lI(7) - 100) * lI(2)) Then
            chk_pass = True
            Return (chk_pass)   '認証成功（濫用防止キーのみ）
        End If

        ' The trimmed key is tried as the password for every stored entry in index order; the
        ' first entry that decrypts ends the search.
        For e = 1 To max
            enc = DecryptString(lset(e), tmp)
            ' DecryptString reports failure only through this literal string, so the comparison
            ' must match its return value exactly.
            If enc <> "Error!!" Then
                ' The decrypted text is added to Form1's title only while the title is under 42
                ' characters, which limits how much repeated successes can append.
                If Len(Form1.Text) < 42 Then
                    Form1.Text = Form1.Text + "　　　" + enc
                End If
                chk_pass = True
                Return (chk_pass)
            End If
        Next
        ' Reached only when no stored entry decrypted with this key.
        chk_pass = False

    End Function


    '文字列を復号化する
    Public Shared Function DecryptString(
        ByVal sourceString As String,
        ByVal password As String) As String

        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        '鍵と初期化ベクタを生成
        Dim key(), iv() As Byte
        ' The key and IV sizes come from the RijndaelManaged defaults of 256 and 128 bits, so
        ' GenerateKeyFromPassword is asked for 32 key bytes and 16 IV bytes.
        GenerateKeyFromPassword(
                       password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        rijndael.Key = key
        rijndael.IV = iv

        '文字列をBase64で復号化してバイト型配列に変換する
        Dim strBytes As Byte() = System.Convert.FromBase64String(sourceString)

        '復号化オブジェクトを作成
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()

        '復号化する

        Try
            ' With a wrong password the derived key differs, and the padding check at the final
            ' block usually throws; the empty Catch swallows that and control drops to the error
            ' return.
            Dim decBytes As Byte() =
        decryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)

            decryptor.Dispose()

            '復号化されたバイト型配列を、文字列に変換
            Return System.Text.Encoding.UTF8.GetString(decBytes)
        Catch
        End Try
        ' This sentinel is returned for any decryption failure and is what chk_pass tests against.
        Return "Error!!"


    End Function

    ''' <summary>
    ''' Derives the key and IV from the password with PBKDF2 (Rfc2898DeriveBytes); the same password
    ''' always gives the same pair, because the salt and iteration count are fixed.
    ''' </summary>
    Private Shared Sub GenerateKeyFromPassword(
        ByVal password As String,
        ByVal keySize As Integer,
        ByRef key As Byte(),
        ByVal blockSize As Integer,
        ByRef iv As Byte())

        'saltをバイト型配列にする
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes(
                                                "saltは必ず8バイト以上")
        ' The salt, the iteration count and the order of the two GetBytes calls must all stay as
        ' they are, or none of the stored entries will decrypt.
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(
                                                            password, salt)
        deriveBytes.IterationCount = 1013
        ' Sizes arrive in bits; integer division by 8 gives bytes, and the IV is read from the
        ' derived stream right after the key bytes.
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub


    ''' <summary>
    ''' On success the handler sets DialogResult to OK and closes the dialog. On failure it shows an
    ''' error, empties the box and returns early, so the dialog stays open for another try.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'OKボタン


        '３画面目ダイアログから戻り値なし。値なしですと,メニューの２重起動となります。
        Dim audit As Boolean

        audit = chk_pass(TextBox1.Text)
        If audit = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' The confirmation appears only while the box is still masked with this character; the
            ' mask is then replaced, so later successes skip the message.
            If TextBox1.PasswordChar = "●" Then
                MsgBox("認証されました。本製品への登録ありがとうございます。", , "認証確認")
                TextBox1.PasswordChar = ""
            End If
        Else
            Label2.Text = "入力したキーは誤りです。"
            TextBox1.Text = ""
            Exit Sub
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'キャンセルボタン

        '３画面目ダイアログから戻り値なし。値なしですと,メニューの２重起動となります。
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' DialogResult is set before Close, so the caller reads Cancel rather than a default
        ' value.
        Me.Close()

    End Sub

    ''' <summary>
    ''' lI is a sum of six Lagrange-style terms over nodes 1 to 6. Each term has five factors (x -
    ''' k), so at each of those nodes five terms are zero, and lI(k) equals the one remaining term.
    ''' For x = 7 all six terms contribute. Each line divides, giving a Double, and stores the
    ''' running total back into the Integer result, so rounding happens at every step.
    ''' </summary>
    Private Function lI(x As Integer) As Integer
        '５次の  ラグランジュ補間多項式
        lI = (x - 6) * (x - 2) * (x - 3) * (x - 4) * (x - 5) / -15      '関数式-A
        lI = (x - 1) * (x - 6) * (x - 3) * (x - 4) * (x - 5) * 5 / 24 + lI   '関数式-B
        lI = (x - 1) * (x - 2) * (x - 4) * (x - 6) * (x - 5) / -4 + lI      '関数式-C
        lI = (x - 1) * (x - 2) * (x - 6) * (x - 3) * (x - 5) * 7 / 12 + lI    '関数式-D
        lI = (x - 1) * (x - 6) * (x - 3) * (x - 4) * (x - 2) / -12 + lI      '関数式-E
        lI = (x - 1) * (x - 2) * (x - 3) * (x - 4) * (x - 5) * 3 / 40 + lI    '関数式-F
    End Function

End Class
