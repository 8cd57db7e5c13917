' Sorts Variabile objects for an IComparer-based sort, by one chosen property and in one
' direction. OrdinaPer sets the mode and direction that Compare reads, so it has to run before the
' sort it should affect.
Namespace Driver
Public Class ComparaVariabile
    Implements System.Collections.IComparer

    Private mAscendente As Boolean
    Private mTipoOrdinamento As TipoComparazione

    ''' <summary>
    ''' Shared instance built once by the static constructor, so its column and direction carry over
    ''' between every caller that sorts through it.
    ''' </summary>
    Public Shared ReadOnly [Default] As ComparaVariabile

    Shared Sub New()
        [Default] = New ComparaVariabile
    End Sub

    Sub New()
        'Valore di inizializzazione
        mAscendente = True
        mTipoOrdinamento = TipoComparazione.Nome
    End Sub

    ''' <summary>
    ''' Choosing the current column again flips the direction; choosing another column keeps the
    ''' direction as it is. Example: Nome ascending, OrdinaPer(Nome) gives Nome descending, then
    ''' OrdinaPer(Tipo) gives Tipo still descending.
    ''' </summary>
    Sub OrdinaPer(ByVal TipoOrd As TipoComparazione)
        If Me.mTipoOrdinamento = TipoOrd Then
            'Inverte l'ordinamento se la colonna da ordinare 
            'è la stessa dell'ultimo ordinamento effettuato
            Me.mAscendente = Not (Me.mAscendente)
        Else
            Me.mTipoOrdinamento = TipoOrd
        End If
    End Sub

    ''' <summary>
    ''' Both arguments are cast to Variabile, so any other object type throws InvalidCastException.
    ''' Res stays 0 when the mode matches no case, and those items compare as equal.
    ''' </summary>
    Function Compare(ByVal First As Object, ByVal Second As Object) _
                As Integer Implements System.Collections.IComparer.Compare
        Dim Res As Integer

        Select Case mTipoOrdinamento
            Case TipoComparazione.Nome
                Dim VS1, VS2 As String
                VS1 = CType(First, Variabile).Nome
                VS2 = CType(Second, Variabile).Nome
                Res = VS1.CompareTo(VS2)

            Case TipoComparazione.Tipo
                Dim VI1, VI2 As Integer
                VI1 = CType(First, Variabile).Tipo
                VI2 = CType(Second, Variabile).Tipo
                Res = VI1.CompareTo(VI2)

            Case TipoComparazione.TipoDati
                Dim VI1, VI2 As Integer
                VI1 = CType(First, Variabile).TipoDati
                VI2 = CType(Second, Variabile).TipoDati
                Res = VI1.CompareTo(VI2)

            ' Boolean.CompareTo puts False before True, so an ascending sort lists unsubscribed
            ' variables first.
            Case TipoComparazione.Sottoscritta
                Dim VB1, VB2 As Boolean
                VB1 = CType(First, Variabile).Sottoscritta
                VB2 = CType(Second, Variabile).Sottoscritta
                Res = VB1.CompareTo(VB2)

            Case TipoComparazione.Attiva
                Dim VB1, VB2 As Boolean
                VB1 = CType(First, Variabile).Attivo
                VB2 = CType(Second, Variabile).Attivo
                Res = VB1.CompareTo(VB2)

            ' Compares the IndirizzoCompare string, not the numeric Indirizzo, so the order is a
            ' string comparison.
            Case TipoComparazione.Indirizzo
                Dim VS1, VS2 As String
                VS1 = CType(First, Variabile).IndirizzoCompare
                VS2 = CType(Second, Variabile).IndirizzoCompare
                Res = VS1.CompareTo(VS2)
        End Select

        ' Descending order negates the ascending result.
        If mAscendente Then
            Return Res
        Else
            Return -Res
        End If
    End Function

    Enum TipoComparazione
        Nome = 0
        Tipo
        TipoDati
        Sottoscritta
        Attiva
        Indirizzo
    End Enum

End Class
End Namespace
