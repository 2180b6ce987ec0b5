Imports System
Imports System.Data.SqlClient
Imports BrileRio

''' <summary>
''' Converts amounts between currencies using the euro rates held in twk. The exchange fields are
''' overwritten on every call, so they describe only the most recent call on this instance.
''' </summary>
Public Class Lcur
    Implements IDisposable

    Private exchangeValue As Decimal
    Private exchangeNewvalue As Decimal
    Private exchangeFrcur As Integer
    Private exchangeTocur As Integer
    Private exchangeDt As Integer
    Private exchangeRate As Decimal
    Private exchangeDec As Integer

    Private allUtil As New All

    Private dbHelper As New Db


#Region "Functions"

    ''' <summary>
    ''' Multiplies by the fixed rate, or divides when wReverse is set, rounding to wDec decimals.
    ''' For example, 100 at 1.2345 gives 123.45, and reversed at 1.25 gives 80.00. FormatNumber and
    ''' CDec both use the current culture, so the text round trip stays consistent.
    ''' </summary>
    Function GetValutaRateFix(wValue As Decimal, wRatefix As Decimal, Optional wReverse As Boolean = False, Optional wDec As Integer = 2) As Decimal
        ' utilizzare questa solo per convertire UNICAMENTE il valore in valuta
        ' nella sua valuta equivalente
        Dim result As Decimal = wValue
        ' A rate of 0 or 1 returns wValue unrounded.
        If wValue = 0 Or wRatefix = 0 Or wRatefix = 1 Then Return result
        If wReverse = False Then
            result = CDec(FormatNumber(wValue * wRatefix, wDec))
        Else
            result = CDec(FormatNumber(wValue / wRatefix, wDec))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Currency ids below 2 are treated as 1 and return wValue unchanged. A Wdec of -1 reads
    ''' cur_dec for the target currency. A fixed rate other than 0 or 1 is applied directly,
    ''' honouring wReverse; otherwise GetRate supplies the rate and wReverse is ignored.
    ''' </summary>
    Public Function GetValuta(wValue As Decimal, wFromCur As Integer, wToCur As Integer, Optional wRateDt As Integer = 0, Optional wRateFix As Decimal = 1, Optional wReverse As Boolean = False, Optional Wdec As Integer = -1) As Decimal
        exchangeValue = wValue
        exchangeNewvalue = wValue
        exchangeFrcur = CInt(IIf(wFromCur < 2, 1, wFromCur))
        exchangeTocur = CInt(IIf(wToCur < 2, 1, wToCur))
        exchangeDt = wRateDt
        exchangeRate = wRateFix
        exchangeDec = Wdec

        Dim result As Decimal = exchangeValue
        If exchangeFrcur < 2 Then Return result
        If exchangeTocur < 2 Then Return result

        If exchangeDec = -1 Then
            ' This read runs before the same-currency check, so even conversions that change
            ' nothing query tcurrency when Wdec is -1.
            exchangeDec = dbHelper.DbInt32("Select cur_dec From tcurrency Where cur_id=" & exchangeTocur.ToString, Nothing)
        Else
            exchangeDec = Wdec
        End If

        If wFromCur = wToCur Then
            ' nessuna conversione
            exchangeDt = allUtil.DtNow
            exchangeRate = 1
            Return result
        End If

        If exchangeRate <> 0 And exchangeRate <> 1 Then
            ' non va convertito, il rate è fisso andiamo a convertire in base al valore fisso
            result = GetValutaRateFix(exchangeValue, exchangeRate, wReverse, exchangeDec)
            exchangeNewvalue = result
            Return result
        End If

        ' caso di rate non fisso look for rate
        exchangeRate = GetRate(exchangeFrcur, exchangeTocur, exchangeDt)
        exchangeNewvalue = GetValutaRateFix(exchangeValue, exchangeRate, False, exchangeDec)
        Return exchangeNewvalue
    End Function

    ''' <summary>
    ''' Returns the rate from wOwnCur to wForeignCur at date wRatedt, where 0 means now. It returns
    ''' 1 for equal currencies, for ids below 2 and when no twk row exists; exceptions propagate.
    ''' Worked example: with euro-to-X = 1.1 and euro-to-Y = 150, X to euro is 1/1.1 = 0.909091, and
    ''' X to Y is 0.909091 × 150 = 136.36365.
    ''' </summary>
    Public Function GetRate(wOwnCur As Integer, wForeignCur As Integer, Optional wRatedt As Integer = 0) As Decimal
        '        wDt = 0: turn current rate
        '             <> 0 look for datarow date less or equal
        '             then the first greater
        Dim wRow As DataRow
        Dim wk_rate As Decimal = 1
        Dim result As Decimal = 1

        exchangeFrcur = wOwnCur
        exchangeTocur = wForeignCur
        exchangeRate = 1
        exchangeDt = wRatedt

        Try

            If wOwnCur = wForeignCur Then
                ' nessuna conversione
                exchangeDt = allUtil.DtNow
                Return result
            End If

            If wOwnCur < 2 Then
                ' non si può convertire valuta minore di 2
                Return result
            End If

            If wForeignCur < 2 Then
                ' non si può convertire valuta minore di 2
                Return result
            End If


            If exchangeDt = 0 Then exchangeDt = allUtil.DtNow

            If wOwnCur = AllGlobal.jEUR Then
                ' When the source is the euro, the latest row on or before the date is tried
                ' first, then the earliest row after it.
                wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeTocur & " AND wk_dt<=" & exchangeDt & " ORDER BY wk_dt DESC", Nothing)
                If wRow IsNot Nothing Then
                    ' look for the first acceptable datarow
                    result = wRow("wk_rate") * wRow("wk_quantity") ' rate is (100 eur = x currency currency)
                    exchangeRate = result
                    Return result
                Else
                    wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeTocur & " AND wk_dt>=" & exchangeDt & " ORDER BY wk_dt", Nothing)
                    If wRow IsNot Nothing Then
                        ' look for the first acceptable datarow
                        result = wRow("wk_rate") * wRow("wk_quantity") ' rate is (100 eur = x currency currency)
                        exchangeRate = result
                        Return result
                    End If
                End If
                Return result
            End If

            If wOwnCur <> AllGlobal.jEUR AndAlso wForeignCur = AllGlobal.jEUR Then
                ' When the target is the euro, the latest row on or before the date is tried
                ' first, then the earliest row after it.
                wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeFrcur & " AND wk_dt<=" & exchangeDt & " ORDER BY wk_dt DESC", Nothing)
                If wRow IsNot Nothing Then
                    ' look for the first acceptable datarow
                    result = FormatNumber(CDec((1 / wRow("wk_rate")) * wRow("wk_quantity")), 6)
                    exchangeRate = result
                    Return result
                Else
                    wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeFrcur & " AND wk_dt>=" & exchangeDt & " ORDER BY wk_dt", Nothing)
                    If wRow IsNot Nothing Then
                        ' look for the first acceptable datarow
                        result = FormatNumber(CDec((1 / wRow("wk_rate")) * wRow("wk_quantity")), 6)
                        exchangeRate = result
                        Return result
                    End If
                End If
                Return result
            End If

            ' If no row exists for the source currency, 1 is returned as for the other
            ' missing-row cases.
            wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeFrcur & " AND wk_dt<=" & exchangeDt & " ORDER BY wk_dt DESC", Nothing)
            If wRow IsNot Nothing Then
                '    convert first to euro
                wk_rate = FormatNumber(CDec((1 / wRow("wk_rate")) * wRow("wk_quantity")), 6)
            Else
                '    convert first to euro
                wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeFrcur & " AND wk_dt>=" & exchangeDt & " ORDER BY wk_dt", Nothing)
                If wRow IsNot Nothing Then
                    wk_rate = FormatNumber(CDec((1 / wRow("wk_rate")) * wRow("wk_quantity")), 6)
                Else
                    Return result
                End If
            End If
            ' convert to nes exchange
            wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeTocur & " AND wk_dt<=" & exchangeDt & " ORDER BY wk_dt DESC", Nothing)
            If wRow IsNot Nothing Then
                ' Unlike the inverted leg, this product is not rounded.
                result = (wRow("wk_rate") * wRow("wk_quantity")) * wk_rate
                exchangeRate = result
                Return result
            Else
                wRow = dbHelper.DbDataRow("SELECT TOP 1 * FROM twk WHERE wk_country=" & AllGlobal.jEUROPA.ToString & " AND wk_currency=" & exchangeTocur & " AND wk_dt>=" & exchangeDt & " ORDER BY wk_dt", Nothing)
                If wRow IsNot Nothing Then
                    result = (wRow("wk_rate") * wRow("wk_quantity")) * wk_rate
                    exchangeRate = result
                    Return result
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Rounds through FormatNumber text and back. FormatCURTOSTR returns that same text without
    ''' parsing it back.
    ''' </summary>
    Public Function FormatCUR(Wvalue As Decimal, Wdec As Integer) As Decimal
        Return CDec(FormatNumber(Wvalue, Wdec))
    End Function

    Public Function FormatCURTOSTR(Wvalue As Decimal, Wdec As Integer) As String
        Return FormatNumber(Wvalue, Wdec)
    End Function

#End Region

#Region "Dispose & Distruction"


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


#End Region

End Class
