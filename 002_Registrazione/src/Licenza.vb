Namespace Global.SkeyLicenza

    ''' <summary>
    ''' Decodifica keeps its findings in mM10GG and mDataScadenza. The two getters only mean
    ''' something after VerificaNumeroLicenza or ControlloLicenza; a rejected code leaves them at
    ''' False and Date.MinValue.
    ''' </summary>
    Public Class Licenza

        ''' <summary>
        ''' This is the code checked by VerificaNumeroLicenza. When it is empty, ControlloLicenza
        ''' decodes the saved code instead, without copying it here.
        ''' </summary>
        Public Property NLicenza As String = ""

        Private mM10GG As Boolean
        Private mDataScadenza As Date = Date.MinValue

        ''' <summary>
        ''' Sotto Mono non c'è WMI: il codice viene dal nome della macchina, 8 cifre esadecimali.
        ''' </summary>
        Public ReadOnly Property CodiceMacchinaRilevato As String
            Get
                ' MD5 of the UTF-8 machine name. Four bytes such as 1A 2B 3C 4D give "1A-2B-3C-4D"
                ' and, without dashes, "1A2B3C4D". The same name always gives the same code.
                Dim Impronta() As Byte = Security.Cryptography.MD5.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(Environment.MachineName))
                Return BitConverter.ToString(Impronta, 0, 4).Replace("-", "")
            End Get
        End Property

        ''' <summary>
        ''' Code and GUID are kept in the Visual Basic settings store under SYTETOR, section
        ''' Licenza; the readers return "" when nothing was saved.
        ''' </summary>
        Public Sub SalvaLicenza(ByVal Codice As String)
            SaveSetting("SYTETOR", "Licenza", "NLicenza", Codice)
        End Sub

        Public Function RecuperaLicenza() As String
            Return GetSetting("SYTETOR", "Licenza", "NLicenza", "")
        End Function

        Public Sub SalvaGUID(ByVal GUID As String)
            SaveSetting("SYTETOR", "Licenza", "GUID", GUID)
        End Sub

        Public Function RecuperaGUID() As String
            Return GetSetting("SYTETOR", "Licenza", "GUID", "")
        End Function

        Public Function VerificaNumeroLicenza() As Boolean
            Return Decodifica(NLicenza)
        End Function

        ''' <summary>
        ''' The Boolean from Decodifica is dropped; callers read the outcome through RestuisciM10GG
        ''' and RestituiscimDataScadenza.
        ''' </summary>
        Public Sub ControlloLicenza()
            If NLicenza = "" Then
                Decodifica(RecuperaLicenza)
            Else
                Decodifica(NLicenza)
            End If
        End Sub

        Public Function RestuisciM10GG() As Boolean
            Return mM10GG
        End Function

        Public Function RestituiscimDataScadenza() As Date
            Return mDataScadenza
        End Function

        ''' <summary>
        ''' Il valore esadecimale del codice, meno 12021971 e meno la parte macchina, deve lasciare
        ''' 14 cifre: il tipo (919999 = 10 giorni) e una data ggMMaaaa.
        ''' </summary>
        Private Function Decodifica(ByVal Codice As String) As Boolean
            Dim Valore As Long
            Dim ParteMacchina As String
            Dim Resto As Decimal
            Dim Data As Date

            ' Reset first, so a rejected code never keeps the type or expiry of an earlier one.
            mM10GG = False
            mDataScadenza = Date.MinValue
            ' Only hex digits are accepted, with no prefix. Anything else, or more digits than a
            ' Long holds, returns False.
            If Not Long.TryParse(Codice, Globalization.NumberStyles.AllowHexSpecifier, Nothing, Valore) Then Return False

            ' Come in CreaLicenza10GG: le 14 cifre a destra del codice macchina, completate con zeri a destra.
            ParteMacchina = Strings.Right(CStr(Convert.ToInt64(CodiceMacchinaRilevato, 16)), 14).PadRight(14, "0"c)
            ' The 8 hex digits of the machine code give at most 10 decimal digits, so Right keeps
            ' them all and PadRight appends zeros. For example, "0000FFFF" becomes 65535 and a
            ' machine part of 65535000000000. A code made for another machine leaves a different
            ' remainder.
            Resto = CDec(Valore) - 12021971 - CDec(ParteMacchina)
            ' Exactly 14 digits, the first not zero, so CStr yields 6 type digits followed by 8
            ' date digits.
            If Resto < 10000000000000D OrElse Resto > 99999999999999D Then Return False
            ' Characters 7 to 14 must form a real day, month and four-digit year.
            If Not Date.TryParseExact(Mid(CStr(Resto), 7), "ddMMyyyy", Nothing, Globalization.DateTimeStyles.None, Data) Then Return False

            ' Any six type digits other than 919999 are accepted too and count as a licence that
            ' is not the 10-day one.
            mM10GG = (Strings.Left(CStr(Resto), 6) = "919999")
            mDataScadenza = Data
            Return True
        End Function

    End Class

End Namespace
