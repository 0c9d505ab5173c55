Option Explicit On
Imports System.IO

''' <summary>
''' The program's texts by number in each language of Data\Calendar.LNG: a line "[ID] Name" opens
''' a language, and each line "number=text" below it holds one text.
''' </summary>
Public Class Localisation

    Private mTexts As New Dictionary(Of String, Dictionary(Of Integer, String))
    Private mLanguages As New Dictionary(Of String, String)
    Private mLanguage As String = "EN"

    ''' <summary>
    ''' Throws when the file can't be read.
    ''' </summary>
    Public Sub New(ByVal pFileName As String)
        Dim lTexts As Dictionary(Of Integer, String) = Nothing
        For Each lLine As String In File.ReadAllLines(pFileName)
            If lLine.StartsWith("[") Then
                Dim lID As String = lLine.Substring(1, lLine.IndexOf("]") - 1)
                mLanguages(lID) = lLine.Substring(lLine.IndexOf("]") + 1).Trim
                lTexts = New Dictionary(Of Integer, String)
                mTexts(lID) = lTexts
            ElseIf lLine.Contains("=") AndAlso lTexts IsNot Nothing Then
                lTexts(CInt(lLine.Substring(0, lLine.IndexOf("=")))) = lLine.Substring(lLine.IndexOf("=") + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The languages of the file: ID and name.
    ''' </summary>
    Public ReadOnly Property Languages() As Dictionary(Of String, String)
        Get
            Return mLanguages
        End Get
    End Property

    Public Property Language() As String
        Get
            Return mLanguage
        End Get
        Set(ByVal value As String)
            mLanguage = value
        End Set
    End Property

    ''' <summary>
    ''' The text in the current language, or an empty string where it has none.
    ''' </summary>
    Public Function Text(ByVal pNumber As Integer) As String
        Dim lTexts As Dictionary(Of Integer, String) = Nothing
        Dim lText As String = Nothing
        If mTexts.TryGetValue(mLanguage, lTexts) AndAlso lTexts.TryGetValue(pNumber, lText) Then Return lText
        Return ""
    End Function

End Class
