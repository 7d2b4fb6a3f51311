Imports System.Windows.Forms
Imports System.Data

Public Class clsConfigManager

    Private mstrFileName As String = CFLEDconstvar.DataDir & "\"
    Private dsConfig As DataSet = New DataSet("formats")

    Default Public Property Value(SensorSizeName As String, pstrSection As String, pstrKey As String, Optional pstrDefault As String = "") As String
        Get
            Value = pstrDefault

            Try
                ' Emptied first, so only this sensor's file is read, once.
                dsConfig.Reset()
                dsConfig.ReadXml(mstrFileName & SensorSizeName & ".xml")
                If dsConfig.Tables.Contains(pstrSection) Then
                    Dim dtCurr As DataTable = dsConfig.Tables(pstrSection)
                    If dtCurr.Columns.Contains(pstrKey) AndAlso Not IsDBNull(dtCurr.Rows(0).Item(pstrKey)) Then Value = CStr(dtCurr.Rows(0).Item(pstrKey))
                End If

            Catch ex As IO.IOException
                MsgBox("No previous Format settings found for this camera." & vbLf & "New Default values will be created")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Get
        Set(ByVal strValue As String)
            Dim dtCurr As DataTable

            ' The value is added to this sensor's file as stored, and only that is written back. A
            ' file that is missing or cannot be read starts empty.
            dsConfig.Reset()
            Try
                dsConfig.ReadXml(mstrFileName & SensorSizeName & ".xml")
            Catch
                dsConfig.Reset()
            End Try
            If Not dsConfig.Tables.Contains(pstrSection) Then
                dsConfig.Tables.Add(pstrSection)
            End If

            dtCurr = dsConfig.Tables.Item(pstrSection)
            If Not dtCurr.Columns.Contains(pstrKey) Then
                dtCurr.Columns.Add(pstrKey, GetType(String))
                If dtCurr.Rows.Count = 0 Then
                    dtCurr.Rows.Add(dtCurr.NewRow())  'hack to get add in first row
                End If

            End If

            dtCurr.Rows(0).Item(pstrKey) = strValue
            dsConfig.WriteXml(mstrFileName & SensorSizeName & ".xml")
        End Set
    End Property

End Class
