Imports System.Globalization

''' <summary>
''' Both checks remove characters in place. Removals move the cursor index back so the
''' caret stays near the edit.
''' </summary>
Module mdlCheckFunctions

    'Ermöglicht eine direkte TextBox-Eingabe für Eingabespace "Betrag" -> nur Zahlen + Komma werden akzeptiert
    'Eingabe: Text der in der TextBox steht
    'SelIndex: Cursor-Position in der TextBox nach der Eingabe
    Sub Kontr_TextBox_Zahl(ByRef Eingabe As String, ByRef SelIndex As Integer)
        Dim Zag As Integer
        Dim Zeichen As String
        Dim Format As NumberFormatInfo = NumberFormatInfo.CurrentInfo
        Dim Trennzeichen As Boolean

        'Sind die eingegebenen Zeichen sinnvoll ?
        If Eingabe <> "" Then
            Zag = 0
            Trennzeichen = False

            ' Zag only advances on a kept character, because after Remove the next character moves
            ' into position Zag.
            Do While Zag < Eingabe.Length
                Zeichen = Eingabe.Substring(Zag, 1)

                Select Case Zeichen
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                        'ok, zulässige Zeichen, nicht ausschneiden
                        Zag = Zag + 1
                    ' The separator comes from the current culture. Group separators and a minus
                    ' sign are removed, so only unsigned amounts remain.
                    Case Format.NumberDecimalSeparator
                        'ok, zulässige Zeichen, nicht ausschneiden
                        If Not Trennzeichen Then
                            Zag = Zag + 1
                            Trennzeichen = True
                        Else
                            'Zeichen aus der Eingabe löschen
                            Eingabe = Eingabe.Remove(Zag, 1)
                            If Zag < SelIndex Then SelIndex = SelIndex - 1
                        End If
                    Case Else
                        'Zeichen aus der Eingabe löschen
                        Eingabe = Eingabe.Remove(Zag, 1)
                        If Zag < SelIndex Then SelIndex = SelIndex - 1
                End Select
            Loop
        End If
    End Sub

    'Ermöglicht das Verhindern bestimmter Eingabezeichen bei einem Ausfüllen einer TextBox
    Sub Kontr_TextBox_PreventChar(ByRef Eingabe As String, ByRef SelIndex As Integer, ForbChar As String())
        Dim Zag As Integer = 0
        Dim SZeichen As Integer = 0
        Dim Ex_Table As Boolean = False

        'Liegen Eingaben vor, welche zu kontrollieren sind?
        If Eingabe <> "" And Not IsNothing(ForbChar) Then
            Do While Zag < Eingabe.Length
                Ex_Table = False
                For SZeichen = 0 To UBound(ForbChar) 'Existiert verbotenes Zeichen?
                    ' Each entry is compared with one character, so entries longer than one
                    ' character never match.
                    If Eingabe.Substring(Zag, 1) = ForbChar(SZeichen) Then
                        Ex_Table = True
                        Exit For
                    End If
                Next
                If Ex_Table Then 'verbotenes Zeichen existiert
                    'Zeichen aus der Eingabe löschen
                    Eingabe = Eingabe.Remove(Zag, 1)
                    If Zag < SelIndex Then SelIndex = SelIndex - 1
                Else 'kein verbotenes Zeichen vorhanden
                    Zag = Zag + 1
                End If
            Loop
        End If
    End Sub


End Module
