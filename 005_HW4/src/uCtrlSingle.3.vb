Imports System.Windows.Forms
Partial Public Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Brings ListRecord in line with the stored records of unit i. It first drops rows older than
    ''' the unit's first timestamp, then adds rows for records not yet shown, newest at the top.
    ''' </summary>
    Private Sub pikLoggdata(ByVal i As Integer)
        ' Every step, including each early Exit Sub below, runs inside this Try. Leaving early or
        ' throwing both skip the ListRecord.EndUpdate call at the end.
        Try
            ' Nothing is done until FormLoad is True.
            If FormLoad = False Then Exit Sub
            ' Exits when iMem lies past the last index of IniFile.StrUnit.
            If UBound(IniFile.StrUnit) < Var.StrTrv_.iMem Then Exit Sub
            ' This check and the next read the entry at myNumber. They exit when that entry's
            ' Probe data or its timestamp list is Nothing. The rest of the method reads entry i.
            If Var.StrMyUnitDB(myNumber).MyData.Probe Is Nothing Then Exit Sub
            ' Exits when that entry has no timestamp list at all. An empty list passes this check.
            If Var.StrMyUnitDB(myNumber).MyDatumZeit Is Nothing Then Exit Sub
            ' A value of -1 matches none of the branches below, so the list is reset to its
            ' headers with no rows.
            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = -1 Then setColumns() : ListRecord.Items.Clear() : Exit Sub
            ' i must be a valid index of StrMyUnitDB for the work below.
            If i > UBound(Var.StrMyUnitDB) Then Exit Sub
            ' Negative indexes exit too. Past this point i lies between 0 and UBound(StrMyUnitDB).
            If i < 0 Then Exit Sub

            ' Header text decides below which values are added, so empty headers are rebuilt
            ' before any row is written.
            If ListRecord.Columns(0).Text = "" Or ListRecord.Columns(1).Text = "" Or ListRecord.Columns(2).Text = "" Then
                ' VB's Or evaluates all three header tests even when the first is already True. A
                ' row read later needs Columns(3), and values 0 to 6 also need Columns(4). So the
                ' list needs at least five columns, or the column index throws and the Catch ends
                ' the update.
                setColumns()
            End If


            ' cnt is the number of stored timestamps for unit i. It serves only as the guard for
            ' trimming, and newCnt below reads the same count again.
            Dim cnt As Integer = Var.StrMyUnitDB(i).MyDatumZeit.Count
            ' block1 is the row count before trimming, and the scan below starts at its last
            ' index, block1 - 1. After trimming, the smaller count is read afresh into blockListe.
            Dim block1 As Integer = ListRecord.Items.Count

            ' Trimming needs at least one row and one timestamp, since MyDatumZeit(0) does not
            ' exist when cnt is 0.
            If block1 > 0 And cnt > 0 Then
                ' Timestamps are stored as OLE Automation dates: the integer part counts days and
                ' the fraction is the time of day, so adding 0.5 moves a timestamp on by 12 hours.
                Dim startBlock As DateTime = DateTime.FromOADate(Var.StrMyUnitDB(i).MyDatumZeit(0))
                ' Rows are collected first and removed after the scan, so the indexes used in the
                ' loop stay valid.
                Dim MyListRemoveItem As New List(Of ListViewItem)
                ' The scan starts at the bottom row, which holds the oldest record, and works
                ' upward.
                For x = block1 - 1 To 0 Step -1
                    ' The row's date and time text was written with the short date and long time
                    ' formats and is read back with DateTime.Parse in the current culture. Text
                    ' that does not parse throws, and the Catch below ends the whole update.
                    Dim comp As DateTime = DateTime.Parse($"{ListRecord.Items(x).Text} {ListRecord.Items(x).SubItems(1).Text}")
                    ' Rows run newest-first from the top. So the first row found that is not older
                    ' than the oldest stored record ends the scan, because every row above it is
                    ' newer still.
                    If comp >= startBlock Then Exit For
                    ' Rows older than startBlock are queued here. Example: startBlock is 10:00 and
                    ' the rows read 08:00, 09:00 and 10:00 from the bottom up. The 08:00 and 09:00
                    ' rows are queued, and the 10:00 row stops the scan because equal times are
                    ' kept.
                    MyListRemoveItem.Add(ListRecord.Items(x))
                Next
                ' Removal starts only after the scan has finished. Rows go in the order they were
                ' found, bottom row first.
                For Each k As ListViewItem In MyListRemoveItem
                    ' Remove is given the item itself rather than an index. So each removal finds
                    ' its row even after earlier removals have shortened the collection.
                    ListRecord.Items.Remove(k)
                Next
            End If

            ' Neue Anzahl Datensätze 
            Dim newCnt As Integer = Var.StrMyUnitDB(i).MyDatumZeit.Count - 1
            ' Rows already in the list stand for records 0 to blockListe - 1, so only records from
            ' index blockListe up to newCnt are added. For example, 10 timestamps give newCnt 9;
            ' with 7 rows, records 7, 8 and 9 are added. With no timestamps newCnt is -1, and
            ' nothing is added to an empty list.
            Dim blockListe As Integer = ListRecord.Items.Count
            ' When the list already has as many rows as there are records, or more, no row is
            ' added.
            If newCnt >= blockListe Then
                ' x rises from blockListe to newCnt, and each record is inserted at the top, so
                ' the last one added ends at row 0. Example: after adding records 7, 8 and 9,
                ' record 9 is at row 0, 8 at row 1 and 7 at row 2. The rows shown before move down
                ' to row 3 and below.
                For x = blockListe To newCnt
                    ' A row is built only while column 2 or 3 has a header; with both empty, the
                    ' loop adds nothing.
                    If ListRecord.Columns(2).Text <> "" Or ListRecord.Columns(3).Text <> "" Then
                        ' x indexes MyDatumZeit and the value arrays alike, so each value array
                        ' needs an entry for every stored timestamp. An index past the end of an
                        ' array throws, and the Catch below logs it and ends the update.
                        Dim zz As DateTime = DateTime.FromOADate(Var.StrMyUnitDB(i).MyDatumZeit(x))
                        ' Each new row is inserted at index 0, so the newest record is the top row
                        ' and the oldest sits at the bottom. The trimming scan above depends on
                        ' that order. Insert returns the new item, which the With block fills.
                        With ListRecord.Items.Insert(0, Format(zz, "short date"))
                            ' Subitems are positional: after the date and time, each Add fills the
                            ' next column. The checks for columns 2, 3 and 4 must stay in that
                            ' order, and a column whose header is empty gets no subitem.
                            .SubItems.Add(Format(zz, "Long time"))
                            ' mySelectedProbOnlineEdit chooses the source arrays. Values 0 to 6
                            ' use F1 to F7, with MW1, MW2 and Calc in columns 2, 3 and 4. Value 7
                            ' uses F8 D1 and D2, value 8 uses F9Formula, and values 9 to 14 use
                            ' Relais1 to Relais6. Only one branch matches per row.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 0 Then
                                ' Header text is read again for every new row. Clearing or setting
                                ' a header between calls changes the layout of rows added later,
                                ' while rows already in the list keep their subitems.
                                If ListRecord.Columns(2).Text <> "" Then
                                    ' Single.MaxValue marks an entry with no reading. It is shown
                                    ' as "---", so the row still gets a subitem in this column.
                                    If Var.StrMyUnitDB(i).MyF1MW1(x) <> Single.MaxValue Then
                                        ' Precision falls as the magnitude grows. The five ranges
                                        ' do not overlap and together cover every magnitude from 0
                                        ' up, so one Add fires per value. Examples: 250000 gives
                                        ' "250000", 12345.678 gives "12345.7", 123.456 gives
                                        ' "123.46", 0.5 gives "0.500" and 0.0001234 gives
                                        ' "0.0001". The sign is kept, since Math.Abs is used only
                                        ' in the comparisons.
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW1(x), "0"))
                                        ' Magnitudes from just under 9999.95 up to just under
                                        ' 99999.95 get one decimal. Example: 10000 shows
                                        ' "10000.0". 99999.97 is above 99999.94999, so it takes
                                        ' the whole-number pattern above and shows "100000".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW1(x), "0.0"))
                                        ' Each bound sits just under the point where the next
                                        ' coarser pattern would round up to a power of ten.
                                        ' Example: 9999.97 goes to one decimal and reads
                                        ' "10000.0", while 9999.94 stays here and reads "9999.94".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW1(x), "0.00"))
                                        ' Three decimals apply between about 0.00095 and about
                                        ' 0.9995. Example: 0.9994 gives "0.999". 0.9997 is above
                                        ' 0.999499, so it takes two decimals and reads "1.00".
                                        ' 0.00097 gives "0.001".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW1(x), "0.000"))
                                        ' Zero and every magnitude at or below 0.0009499 get four
                                        ' decimals. Example: 0 gives "0.0000" and 0.0009 gives
                                        ' "0.0009". The decimal separator in all these patterns
                                        ' follows the current culture, so a German setting shows
                                        ' "0,0009".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                ' MW2 uses the same marker test and ranges as MW1. Example:
                                ' Single.MaxValue shows "---", and -1234.5 shows "-1234.50".
                                If ListRecord.Columns(3).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF1MW2(x) <> Single.MaxValue Then
                                        ' Example: -250000 has a magnitude of 250000, above the
                                        ' top bound, so it shows "-250000".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW2(x), "0.0"))
                                        ' Example: 42 falls in this range and shows "42.00".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                ' Column 4 holds the Calc value and is read only for values 0 to 6
                                ' of mySelectedProbOnlineEdit. Rows built for the other values
                                ' never get a subitem here.
                                If ListRecord.Columns(4).Text <> "" Then
                                    ' The marker test comes first, so an exact Single.MaxValue in
                                    ' MyF1Calc(x) shows "---". Any other value is formatted by its
                                    ' magnitude.
                                    If Var.StrMyUnitDB(i).MyF1Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1Calc(x), "0.00"))
                                        ' Example: 0.0456 lies between 0.0009499 and 0.999499 and
                                        ' shows "0.046".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF1Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF1Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' Same three-column layout and precision ranges as value 0, with the
                            ' F2 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 1 Then
                                ' For value 1 only the three F2 arrays are indexed. They must each
                                ' hold at least newCnt + 1 entries when this branch runs.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF2MW1(x) <> Single.MaxValue Then
                                        ' Example: -123456.7 has a magnitude above 99999.94999 and
                                        ' is rounded to "-123457".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW1(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW1(x), "0.000"))
                                        ' Example: 0.00042 is at or below 0.0009499 and shows
                                        ' "0.0004".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                ' MW2 of set F2 fills the next subitem in the same way. A value of
                                ' Single.MaxValue shows "---".
                                If ListRecord.Columns(3).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF2MW2(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW2(x), "0"))
                                        ' Example: 54321.04 lies between the two upper bounds and
                                        ' shows "54321.0".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                ' The Calc column for value 1 reads MyF2Calc(x). As with MW1 and
                                ' MW2, an index past the array's end throws into the Catch.
                                If ListRecord.Columns(4).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF2Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF2Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF2Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' Same layout as value 0, with the F3 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 2 Then
                                ' For value 2 only the F3 arrays are read at index x. Arrays of
                                ' the other sets are not touched for this row.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF3MW1(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW1(x), "0.0"))
                                        ' Example: 3.14159 falls in the two-decimal range and
                                        ' shows "3.14".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW1(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(3).Text <> "" Then
                                    ' Example: an MW2 of 0.25 shows "0.250".
                                    If Var.StrMyUnitDB(i).MyF3MW2(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(4).Text <> "" Then
                                    ' Example: Single.MaxValue shows "---" here even though its
                                    ' magnitude is far above 99999.94999, because the marker test
                                    ' runs before any range test.
                                    If Var.StrMyUnitDB(i).MyF3Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF3Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF3Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' Same layout as value 0, with the F4 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 3 Then
                                ' Value 3 reads the F4 arrays with the same rules. Example: 7
                                ' shows "7.00" in any of the three columns.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF4MW1(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW1(x), "0.0"))
                                        ' Example: 1 is above 0.999499, so it shows "1.00" rather
                                        ' than "1.000".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW1(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(3).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF4MW2(x) <> Single.MaxValue Then
                                        ' Example: exactly 100000 is above 99999.94999 and shows
                                        ' "100000".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(4).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF4Calc(x) <> Single.MaxValue Then
                                        ' Example: a Calc value of -150000.4 shows "-150000".
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF4Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF4Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If


                            ' Same layout as value 0, with the F5 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 4 Then
                                ' Value 4 reads the F5 arrays. Example: 0 in MyF5MW1 shows
                                ' "0.0000", since zero falls into the lowest range.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF5MW1(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW1(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW1(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(3).Text <> "" Then
                                    ' Example: an MW2 of 0.9994 shows "0.999", three decimals.
                                    If Var.StrMyUnitDB(i).MyF5MW2(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                ' Example: a Calc value of 9999.94 stays in the two-decimal range
                                ' and shows "9999.94".
                                If ListRecord.Columns(4).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF5Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF5Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF5Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' Same layout as value 0, with the F6 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 5 Then
                                ' Value 5 reads the F6 arrays. Each of its three columns is tested
                                ' and filled on its own.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF6MW1(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW1(x), "0.0"))
                                        ' Example: -2.5 shows "-2.50". The sign stays because only
                                        ' the comparisons use Math.Abs.
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW1(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(3).Text <> "" Then
                                    ' Example: an MW2 of 0.00097 shows "0.001".
                                    If Var.StrMyUnitDB(i).MyF6MW2(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(4).Text <> "" Then
                                    ' Example: a Calc value of 10000 shows "10000.0".
                                    If Var.StrMyUnitDB(i).MyF6Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF6Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF6Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' Same layout as value 0, with the F7 arrays.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 6 Then
                                ' Value 6 reads the F7 arrays and is the last value that fills
                                ' three columns.
                                If ListRecord.Columns(2).Text <> "" Then
                                    If Var.StrMyUnitDB(i).MyF7MW1(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW1(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW1(x), "0.0"))
                                        ' Example: 123.456 shows "123.46", in line with the range
                                        ' comment above.
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW1(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW1(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW1(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW1(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(3).Text <> "" Then
                                    ' Example: an MW2 of 99999.97 rounds to "100000" through the
                                    ' whole-number pattern.
                                    If Var.StrMyUnitDB(i).MyF7MW2(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW2(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW2(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW2(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW2(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7MW2(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7MW2(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                                If ListRecord.Columns(4).Text <> "" Then
                                    ' Example: a Calc value of 0.0009 shows "0.0009".
                                    If Var.StrMyUnitDB(i).MyF7Calc(x) <> Single.MaxValue Then
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7Calc(x), "0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7Calc(x), "0.0"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7Calc(x), "0.00"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7Calc(x), "0.000"))
                                        If Math.Abs(Var.StrMyUnitDB(i).MyF7Calc(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF7Calc(x), "0.0000"))
                                    Else : .SubItems.Add("---")
                                    End If
                                End If
                            End If
                            ' D1 and D2 are shown as whole numbers, and Format "0" rounds them, so
                            ' 12.6 gives "13". There is no third column here.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 7 Then
                                ' For value 7, column 2 shows D1 from MyF8D1(x) and column 3 shows
                                ' D2. Column 4 stays empty even when its header has text.
                                If ListRecord.Columns(2).Text <> "" Then
                                    ' In this single-line If, the statement after "Else :" belongs
                                    ' to the Else part, so "---" is added only for
                                    ' Single.MaxValue. Example: -3.4 gives "-3".
                                    If Var.StrMyUnitDB(i).MyF8D1(x) <> Single.MaxValue Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF8D1(x), "0")) Else : .SubItems.Add("---")
                                End If
                                ' D2 follows the same header test and marker rule as D1.
                                If ListRecord.Columns(3).Text <> "" Then
                                    ' Example: 1234.7 rounds to "1235", and Single.MaxValue shows
                                    ' "---".
                                    If Var.StrMyUnitDB(i).MyF8D2(x) <> Single.MaxValue Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF8D2(x), "0")) Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Only column 2 is filled for the formula value, with the same
                            ' precision ranges as above.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 8 AndAlso ListRecord.Columns(2).Text <> "" Then
                                ' Because of the AndAlso above, an empty column 2 header makes
                                ' this branch skip entirely. The row then holds only its date and
                                ' time.
                                If Var.StrMyUnitDB(i).MyF9Formula(x) <> Single.MaxValue Then
                                    ' Example: a formula result of -150000 shows "-150000".
                                    If Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) > 99999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF9Formula(x), "0"))
                                    If Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) <= 99999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) > 9999.94999 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF9Formula(x), "0.0"))
                                    ' Example: a formula result of 12.347 shows "12.35".
                                    If Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) <= 9999.94999 And Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) > 0.999499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF9Formula(x), "0.00"))
                                    If Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) <= 0.999499 And Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) > 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF9Formula(x), "0.000"))
                                    ' Example: a formula result of 0 shows "0.0000".
                                    If Math.Abs(Var.StrMyUnitDB(i).MyF9Formula(x)) <= 0.0009499 Then .SubItems.Add(Format(Var.StrMyUnitDB(i).MyF9Formula(x), "0.0000"))
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Values 9 to 14 each read one relay list and fill only column 2. None
                            ' of them tests or fills columns 3 and 4.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 9 AndAlso ListRecord.Columns(2).Text <> "" Then
                                ' Relay lists are checked for Nothing and for length because x
                                ' counts stored timestamps. A missing list, a missing entry or a
                                ' negative state all show "---".
                                If Not Var.StrMyUnitDB(i).Relais1 Is Nothing Then
                                    ' "Not Count <= x" means Count > x, that is, entry x exists in
                                    ' Relais1. Example: with 5 stored states, rows for x from 0 to
                                    ' 4 show states and rows for x of 5 or more show "---".
                                    If Not Var.StrMyUnitDB(i).Relais1.Count <= x Then
                                        ' States of 0 and above are shown as whole numbers through
                                        ' CInt.
                                        If Var.StrMyUnitDB(i).Relais1(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais1(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Value 10 shows Relais2. The Nothing test comes first, so Count is
                            ' never read on a missing list.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 10 AndAlso ListRecord.Columns(2).Text <> "" Then
                                If Not Var.StrMyUnitDB(i).Relais2 Is Nothing Then
                                    ' Example: when Relais2 holds 3 entries and x is 3, the row
                                    ' shows "---".
                                    If Not Var.StrMyUnitDB(i).Relais2.Count <= x Then
                                        ' A state of 0 shows "0" and -1 shows "---". The part
                                        ' after "Else :" runs only for negative states.
                                        If Var.StrMyUnitDB(i).Relais2(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais2(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Value 11 shows Relais3 with the same three-step check: list present,
                            ' index in range, state not negative.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 11 AndAlso ListRecord.Columns(2).Text <> "" Then
                                If Not Var.StrMyUnitDB(i).Relais3 Is Nothing Then
                                    If Not Var.StrMyUnitDB(i).Relais3.Count <= x Then
                                        ' CInt rounds a fractional state to the nearest whole
                                        ' number, with halves going to the even neighbour. So 2.5
                                        ' shows "2" and 3.5 shows "4".
                                        If Var.StrMyUnitDB(i).Relais3(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais3(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Value 12 shows Relais4 in column 2 under the same rules.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 12 AndAlso ListRecord.Columns(2).Text <> "" Then
                                If Not Var.StrMyUnitDB(i).Relais4 Is Nothing Then
                                    If Not Var.StrMyUnitDB(i).Relais4.Count <= x Then
                                        ' The Integer from CInt becomes the subitem text through
                                        ' VB's implicit conversion to String.
                                        If Var.StrMyUnitDB(i).Relais4(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais4(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Value 13 shows Relais5 in column 2 under the same rules.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 13 AndAlso ListRecord.Columns(2).Text <> "" Then
                                If Not Var.StrMyUnitDB(i).Relais5 Is Nothing Then
                                    If Not Var.StrMyUnitDB(i).Relais5.Count <= x Then
                                        ' Example: a state of 1 shows "1", and a state of -1 shows
                                        ' "---".
                                        If Var.StrMyUnitDB(i).Relais5(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais5(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                            ' Value 14 shows Relais6 and is the highest value handled. Any value
                            ' from 15 up matches no branch, so the row keeps only its date and
                            ' time.
                            If Var.StrMyUnitDB(i).mySelectedProbOnlineEdit = 14 AndAlso ListRecord.Columns(2).Text <> "" Then
                                If Not Var.StrMyUnitDB(i).Relais6 Is Nothing Then
                                    If Not Var.StrMyUnitDB(i).Relais6.Count <= x Then
                                        ' Example: with Relais6 holding states 0, 1 and 1, rows
                                        ' for x = 0, 1 and 2 show "0", "1" and "1".
                                        If Var.StrMyUnitDB(i).Relais6(x) >= 0 Then .SubItems.Add(CInt(Var.StrMyUnitDB(i).Relais6(x))) Else : .SubItems.Add("---")
                                    Else : .SubItems.Add("---")
                                    End If
                                Else : .SubItems.Add("---")
                                End If
                            End If
                        End With
                    End If
                Next
            End If
            ' Reached only when no step above threw or exited early. EndUpdate lets the ListView
            ' redraw with the trimmed and added rows.
            ListRecord.EndUpdate()
        Catch ee As Exception
            ' Any exception is logged with its message and stack trace and is not rethrown; rows
            ' inserted before the failure stay in the list.
            Var.Event_Logg(ee.Message, ee.StackTrace)
        End Try
    End Sub

End Class
