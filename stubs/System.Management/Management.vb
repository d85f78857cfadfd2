' Stand-in for Windows' WMI, which this machine lacks: Mono's own ManagementObjectSearcher.Get throws
' NotImplementedException. The devices are the lines of the text file that the environment variable
' PNP_DEVICES names, one Win32_PnPEntity Name a line; with no such file, Get throws as a failing WMI does.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class ManagementObjectSearcher
    Inherits ComponentModel.Component
    Private ReadOnly queryString As String

    Public Sub New(queryString As String)
        Me.queryString = queryString
    End Sub

    ''' <summary>The devices whose Name fits the query's LIKE pattern: % stands for any text, case is ignored.</summary>
    Public Function [Get]() As ManagementObjectCollection
        Dim pattern = Regex.Match(queryString, "LIKE\s+'([^']*)'", RegexOptions.IgnoreCase).Groups(1).Value
        Dim nameLike As New Regex("^" & Regex.Escape(pattern).Replace("%", ".*") & "$", RegexOptions.IgnoreCase)
        Dim devices As New ManagementObjectCollection
        For Each name In File.ReadAllLines(Environment.GetEnvironmentVariable("PNP_DEVICES"))
            If nameLike.IsMatch(name) Then devices.Add(New ManagementObject(name))
        Next
        Return devices
    End Function
End Class

Public Class ManagementObjectCollection
    Inherits List(Of ManagementObject)
    Implements IDisposable

    ''' <summary>A device list read from a file holds nothing to release.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObject
    Private ReadOnly properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(name As String)
        properties("Name") = name
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            Return properties(propertyName)
        End Get
    End Property
End Class
