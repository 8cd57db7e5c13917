Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Landador.RegularExpressions

Namespace Controlli

	''' <summary>
	''' A TextBox whose text is valid when it matches Pattern and, when MinValue or MaxValue is
	''' set, is a number within that range.
	''' </summary>
	Public Class RegExTextBox2
		Inherits TextBox

		Private mPattern As String = String.Empty
		' No value: no message type was chosen, GetErrorMessage gives the generic text.
		Private mRegExMsgType As Nullable(Of RegExp.Patterns)
		Private mMinValue As String = String.Empty
		Private mMaxValue As String = String.Empty

#Region "Proprietà"
		''' <summary>
		''' The regular expression the whole text must match; empty = any text.
		''' </summary>
		<DefaultValue("")> _
		Public Property Pattern() As String
			Get
				Return mPattern
			End Get
			Set(ByVal value As String)
				mPattern = value
			End Set
		End Property

		''' <summary>
		''' Setting it sets Pattern to the type's expression. Only the setter touches Pattern, so
		''' a box that never sets it keeps its own Pattern.
		''' </summary>
		Public WriteOnly Property RegExType() As RegExp.Patterns
			Set(ByVal value As RegExp.Patterns)
				Pattern = RegExp.GetPattern(value)
			End Set
		End Property

		''' <summary>
		''' Chooses the text of GetErrorMessage.
		''' </summary>
		Public Property RegExMsgType() As RegExp.Patterns
			Get
				Return mRegExMsgType.GetValueOrDefault
			End Get
			Set(ByVal value As RegExp.Patterns)
				mRegExMsgType = value
			End Set
		End Property

		''' <summary>
		''' Lowest value allowed (a number as text); empty = no lower bound.
		''' </summary>
		<DefaultValue("")> _
		Public Property MinValue() As String
			Get
				Return mMinValue
			End Get
			Set(ByVal value As String)
				mMinValue = value
			End Set
		End Property

		''' <summary>
		''' Highest value allowed (a number as text); empty = no upper bound.
		''' </summary>
		<DefaultValue("")> _
		Public Property MaxValue() As String
			Get
				Return mMaxValue
			End Get
			Set(ByVal value As String)
				mMaxValue = value
			End Set
		End Property
#End Region

#Region "Validazione"
		Public Function IsValid() As Boolean
			Return PatternOK() AndAlso RangeOK()
		End Function

		Private Function PatternOK() As Boolean
			If mPattern.Length = 0 Then Return True
			Return Regex.IsMatch(Me.Text, mPattern)
		End Function

		Private Function RangeOK() As Boolean
			If mMinValue.Length = 0 AndAlso mMaxValue.Length = 0 Then Return True
			Dim valore As Decimal
			If Not Decimal.TryParse(Me.Text.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, valore) Then
				Return False
			End If
			If mMinValue.Length > 0 AndAlso valore < Decimal.Parse(mMinValue, NumberStyles.Float, CultureInfo.InvariantCulture) Then
				Return False
			End If
			If mMaxValue.Length > 0 AndAlso valore > Decimal.Parse(mMaxValue, NumberStyles.Float, CultureInfo.InvariantCulture) Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' What is wrong with the text: the rule of RegExMsgType when the pattern fails, the
		''' allowed range when the value is out of it; empty when the text is valid.
		''' </summary>
		Public Function GetErrorMessage() As String
			Dim msg As String = String.Empty

			If Not PatternOK() Then
				If mRegExMsgType.HasValue Then
					Select Case mRegExMsgType.Value
						Case RegExp.Patterns.NOME, RegExp.Patterns.minMaxChr, RegExp.Patterns.BaseNameUpper, RegExp.Patterns.NameSimple
							msg = "Il nome deve avere da 1 a 32 caratteri: lettere, cifre o '_', senza spazi."
						Case RegExp.Patterns.IpHostNameType
							msg = "Inserire un indirizzo IP (es. 192.168.0.1) o un nome host."
						Case RegExp.Patterns.mintMaxType, RegExp.Patterns.NumeroIntero
							msg = "Il valore deve essere un numero intero."
					End Select
				Else
					msg = "Valore non valido."
				End If
			End If

			If Not RangeOK() Then
				If mMinValue.Length > 0 AndAlso mMaxValue.Length > 0 Then
					msg &= " Valori ammessi: " & mMinValue & "-" & mMaxValue & "."
				ElseIf mMinValue.Length > 0 Then
					msg &= " Valore minimo: " & mMinValue & "."
				Else
					msg &= " Valore massimo: " & mMaxValue & "."
				End If
			End If

			Return msg.Trim
		End Function
#End Region

	End Class

End Namespace
