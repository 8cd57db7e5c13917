Imports System.Globalization

Namespace Configurazione

	''' <summary>
	''' INI document held in memory: "[Sezione]" lines followed by "chiave=valore" lines. Section
	''' and key names ignore case. LoadFile and SaveFile move the whole document from and to File.
	''' </summary>
	Public Class INI

		Private mFile As String = String.Empty
		Private mSezione As String = String.Empty
		' Sections in file order, each with its keys in the order they were written.
		Private mNomiSezioni As New List(Of String)
		Private mSezioni As New Dictionary(Of String, DatiSezione)(StringComparer.OrdinalIgnoreCase)

		Private Class DatiSezione
			Public Chiavi As New List(Of String)
			Public Valori As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		End Class

		Public Property File() As String
			Get
				Return mFile
			End Get
			Set(ByVal value As String)
				mFile = value
			End Set
		End Property

		''' <summary>Section that ScriviChiave and LeggiChiave work on.</summary>
		Public Property Sezione() As String
			Get
				Return mSezione
			End Get
			Set(ByVal value As String)
				mSezione = value
			End Set
		End Property

#Region "File"
		''' <summary>
		''' Replaces the contents with those of File. Blank lines and lines starting with ";" are
		''' skipped; keys before the first section go to the section "".
		''' </summary>
		Public Sub LoadFile()
			Dim righe() As String = IO.File.ReadAllLines(mFile, Text.Encoding.Default)
			Dim corrente As String = String.Empty
			CancellaTutto()
			For Each riga As String In righe
				Dim r As String = riga.Trim
				If r.Length = 0 OrElse r.StartsWith(";") Then
					Continue For
				End If
				If r.StartsWith("[") AndAlso r.EndsWith("]") Then
					corrente = r.Substring(1, r.Length - 2).Trim
					getSezione(corrente, True)
				Else
					Dim i As Integer = r.IndexOf("="c)
					If i > 0 Then
						scrivi(corrente, r.Substring(0, i).Trim, r.Substring(i + 1).Trim)
					End If
				End If
			Next
		End Sub

		Public Sub SaveFile()
			Dim righe As New List(Of String)
			For Each nome As String In mNomiSezioni
				Dim s As DatiSezione = mSezioni(nome)
				righe.Add("[" & nome & "]")
				For Each chiave As String In s.Chiavi
					righe.Add(chiave & "=" & s.Valori(chiave))
				Next
				righe.Add(String.Empty)
			Next
			IO.File.WriteAllLines(mFile, righe.ToArray, Text.Encoding.Default)
		End Sub

		''' <summary>Removes every section and key.</summary>
		Public Sub CancellaTutto()
			mNomiSezioni.Clear()
			mSezioni.Clear()
		End Sub
#End Region

#Region "Chiavi"
		Public Sub ScriviChiave(ByVal chiave As String, ByVal valore As String)
			scrivi(mSezione, chiave, valore)
		End Sub

		Public Sub ScriviChiave(ByVal chiave As String, ByVal valore As Integer)
			scrivi(mSezione, chiave, valore.ToString(CultureInfo.InvariantCulture))
		End Sub

		Public Sub ScriviChiave(ByVal chiave As String, ByVal valore As Boolean)
			scrivi(mSezione, chiave, valore.ToString)
		End Sub

		''' <summary>The value of the key in the current section, or predefinito when it is missing.</summary>
		Public Function LeggiChiave(ByVal chiave As String, ByVal predefinito As String) As String
			Dim valore As String = Nothing
			If leggi(chiave, valore) Then
				Return valore
			End If
			Return predefinito
		End Function

		Public Function LeggiChiave(ByVal chiave As String, ByVal predefinito As Integer) As Integer
			Dim valore As String = Nothing
			If leggi(chiave, valore) Then
				Return Integer.Parse(valore, NumberStyles.Integer, CultureInfo.InvariantCulture)
			End If
			Return predefinito
		End Function

		''' <summary>"True"/"False" or a number (not 0 = True), as CBool reads them.</summary>
		Public Function LeggiChiave(ByVal chiave As String, ByVal predefinito As Boolean) As Boolean
			Dim valore As String = Nothing
			If leggi(chiave, valore) Then
				Return CBool(valore)
			End If
			Return predefinito
		End Function
#End Region

		Private Function getSezione(ByVal nome As String, ByVal crea As Boolean) As DatiSezione
			Dim s As DatiSezione = Nothing
			If Not mSezioni.TryGetValue(nome, s) AndAlso crea Then
				s = New DatiSezione
				mSezioni.Add(nome, s)
				mNomiSezioni.Add(nome)
			End If
			Return s
		End Function

		Private Sub scrivi(ByVal nomeSezione As String, ByVal chiave As String, ByVal valore As String)
			Dim s As DatiSezione = getSezione(nomeSezione, True)
			If Not s.Valori.ContainsKey(chiave) Then
				s.Chiavi.Add(chiave)
			End If
			s.Valori(chiave) = valore
		End Sub

		Private Function leggi(ByVal chiave As String, ByRef valore As String) As Boolean
			Dim s As DatiSezione = getSezione(mSezione, False)
			Return s IsNot Nothing AndAlso s.Valori.TryGetValue(chiave, valore)
		End Function

	End Class

End Namespace
