' Sostituto di WMI (System.Management), che Mono non ha: solo ciò che usa
' frmGestioneErrore.CodiceMacchina. Win32_Processor dà un oggetto per ogni processore di
' /proc/cpuinfo, con ProcessorID preso da /etc/machine-id (il nome della macchina se manca);
' ogni altra classe dà un elenco vuoto.
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObjectSearcher
        Inherits ComponentModel.Component

        Private ReadOnly Interrogazione As String

        Public Sub New(ByVal queryString As String)
            Interrogazione = queryString
        End Sub

        ''' <summary>
        ''' A class WMI does not know yields an empty collection here, whereas WMI raises a
        ''' ManagementException for an invalid class.
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            Dim Oggetti As New List(Of ManagementObject)
            Dim Classe As String = Regex.Match(Interrogazione, "\bFrom\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            If String.Equals(Classe, "Win32_Processor", StringComparison.OrdinalIgnoreCase) AndAlso File.Exists("/proc/cpuinfo") Then
                Dim Codice As String = IdentificativoMacchina()
                For i As Integer = 1 To File.ReadLines("/proc/cpuinfo").Count(Function(r) Regex.IsMatch(r, "^processor\s*:"))
                    Oggetti.Add(New ManagementObject("ProcessorID", Codice))
                Next
            End If
            Return New ManagementObjectCollection(Oggetti)
        End Function

        Private Shared Function IdentificativoMacchina() As String
            If File.Exists("/etc/machine-id") Then
                Return Left(File.ReadAllText("/etc/machine-id").Trim(), 16).ToUpperInvariant()
            End If
            Return Environment.MachineName.ToUpperInvariant()
        End Function

    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject), IDisposable

        Private ReadOnly Oggetti As List(Of ManagementObject)

        Friend Sub New(ByVal Oggetti As List(Of ManagementObject))
            Me.Oggetti = Oggetti
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return Oggetti.GetEnumerator()
        End Function

        Private Function GetEnumeratorSemplice() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Oggetti.Clear()
        End Sub

    End Class

    Public Class ManagementObject

        Private ReadOnly Proprieta As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal Nome As String, ByVal Valore As Object)
            Proprieta(Nome) = Valore
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                ' An unknown property name throws KeyNotFoundException here, not the
                ' ManagementException that WMI raises.
                Return Proprieta(propertyName)
            End Get
        End Property

    End Class

End Namespace
