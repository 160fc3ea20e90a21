Option Strict On
Option Explicit On 

Imports System
Imports System.Data.OleDb
Imports ZenriTra

Namespace RentaRex
Module mDB
    '************************************************************************************************************
    '*                                                 GLOBAL VARS
    '************************************************************************************************************
    Public gDBConnection As String = ""

    '************************************************************************************************************
    '*                                                 Write_DB_RawData()
    '* Purpose: Write the RawData from the swipe into the database to a "RawData" table.
    '************************************************************************************************************
    Public Function Write_DB_RawData(ByVal Row_ID As Long, ByVal rData As String) As Boolean
        If gDBConnection.Length = 0 Then Return False
        'Hopefully gDBConnection contains the connection string for the active DB setup.

        'Write the record into the database
        Dim strLine As String
        Dim DLDB As OleDbConnection
        Dim DLCMD As OleDbCommand 'Do not rename DLCMD

        strLine = "INSERT INTO RawData (License_ID,RawData) VALUES(" & CStr(Row_ID) & ",'" & EncodeData(rData) & "')"

        'Set up the OleDb objects & execute the INSERT
        DLDB = New OleDbConnection(gDBConnection)
        Try
            DLCMD = New OleDbCommand(strLine)
            DLCMD.Connection = DLDB
            Try
                DLDB.Open()
                DLCMD.ExecuteNonQuery()
            Catch ex As Exception
                'An error occured while trying to insert the record, usually because it already exists in the database.
                Return False
            End Try
        Finally
            If Not (DLDB Is Nothing) Then
                DLDB.Dispose()
            End If
        End Try

        Return True
    End Function

    '************************************************************************************************************
    '*                                                Encode Data
    '* Purpose: To Hide DL Information for Security
    '************************************************************************************************************
    Private Function EncodeData(ByVal Source As String) As String
        Dim b As Char
        Dim mybuf As String = ""
        For Each b In Source
            mybuf += Microsoft.VisualBasic.Hex(255 - Microsoft.VisualBasic.Asc(b))
        Next
        Return mybuf
    End Function

    '************************************************************************************************************
    '*                                                SqlText
    '* Purpose: Supply an empty string where a text value is missing.
    '************************************************************************************************************
    Private Function SqlText(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value
    End Function

    '************************************************************************************************************
    '*                                                 Write_DB_Data()
    '* Purpose: Take the information from the DL and enter it into the database.
    '************************************************************************************************************
    Public Function Write_DB_Data(ByVal strRawData As String, ByVal DL As cDLParser) As Boolean
        Dim LastID As String
        Dim InsertString As String
        Dim SQLLastID As String
        Dim DLCMD As New OleDbCommand 'Do not rename DLCMD
        Dim Height As String
        Dim sGender As String = ""
        If gDBConnection.Length = 0 Then Return False
        'Hopefully gDBConnection contains the connection string for the active DB setup.

        'Compose the Select Query Needed to return the row New ID from the database.  (Needed if we have to create a new row.)
        SQLLastID = "SELECT @@IDENTITY"

        'Check for an existing License
        If Find_Existing_DL(DL.LicenseNumber) = False Then
            'If No Record Exists, insert it.

            'Build Gender for the InsertString
            Select Case DL.Gender
                Case Is = cDLParser.GenderEnum.Male : sGender = "Male"
                Case Is = cDLParser.GenderEnum.Female : sGender = "Female"
                Case Is = cDLParser.GenderEnum.Unknown : sGender = "Unknown"
            End Select
            Height = DL.HeightFt & " " & DL.HeightIn

            'Compose the Insert Query Needed to enter the new row into the database.
            InsertString = "INSERT INTO LicenseData (FName,MName,LName,Addr1,Addr2,City,State,Zip1,Zip2,HairColor,EyeColor,Height,Weight,LicenseNumber,SSN,DOB,IssueDate,ExpirationDate,Gender) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.FirstName))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.MiddleName))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.LastName))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.Address_1))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.Address_2))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.City))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.State))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.ZipCode))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.ZipCodeExt))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.HairColor))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.EyeColor))
            DLCMD.Parameters.AddWithValue("?", SqlText(Height))
            DLCMD.Parameters.AddWithValue("?", SqlText(CStr(DL.Weight)))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.LicenseNumber))
            DLCMD.Parameters.AddWithValue("?", SqlText(DL.SocialSecurityNumber))
            DLCMD.Parameters.AddWithValue("?", DL.DateOfBirth)
            DLCMD.Parameters.AddWithValue("?", DL.IssueDate)
            DLCMD.Parameters.AddWithValue("?", DL.ExpirationDate)
            DLCMD.Parameters.AddWithValue("?", SqlText(sGender))

            'Set up the OleDb objects & execute the INSERT
            Dim DLDB As OleDbConnection = Nothing
            Dim RentaRexRDR As OleDbDataReader
            Try
                DLDB = New OleDbConnection(gDBConnection)
                DLDB.Open()
                DLCMD.Connection = DLDB
                DLCMD.CommandText = InsertString
                DLCMD.ExecuteNonQuery()
                DLCMD.Parameters.Clear()
                DLCMD.CommandText = SQLLastID
                LastID = DLCMD.ExecuteScalar().ToString()
                DLCMD.Dispose()
                DLDB.Close()
                'Log the fact that we have scanned them into the database.
                Call Write_DB_TimeLog(CLng(LastID), Now())
                'Write the RawData into the RawData table.
                Call Write_DB_RawData(CLng(LastID), strRawData)

            Catch ex As OleDbException
                'There is an error in the connection! The record was not saved.
                Return False
            Finally
                DLCMD.Dispose()
                If DLDB IsNot Nothing Then DLDB.Dispose()
            End Try
        End If

        Return True
    End Function

    '************************************************************************************************************
    '*                                                Find_Existing_DL()
    '* Purpose: Find out if there is already a record in the DB for this License Number.
    '************************************************************************************************************
    Public Function Find_Existing_DL(ByVal DLNum As String) As Boolean
        'From the database...
        Dim dSet As DataSet = New DataSet
        Dim dCmd As OleDbDataAdapter
        Dim DLDB As OleDbConnection

        'Look up the license number in the table.
        Dim strSelect As String = "Select LicenseNumber From LicenseData WHERE LicenseNumber=?"
        'Establish a connection to the database.
        DLDB = New OleDbConnection(gDBConnection)
        'Establish a data adapter
        dCmd = New OleDbDataAdapter(strSelect, DLDB)
        dCmd.SelectCommand.Parameters.AddWithValue("?", SqlText(DLNum))
        'Fill the dataset with the matching rows.
        dCmd.Fill(dSet, "myData")
        If dSet.Tables("myData").Rows.Count = 0 Then
            '0 rows, therefore no record yet.
            Find_Existing_DL = False
        Else
            '1 row, therefore exists.
            Find_Existing_DL = True
        End If
        DLDB.Close()
    End Function

    '************************************************************************************************************
    '*                                                 Write_DB_TimeLog()
    '* Purpose: Record the time that they DL was scanned.
    '************************************************************************************************************
    Public Function Write_DB_TimeLog(ByVal Row_ID As Long, ByVal DateTime As DateTime) As Boolean
        Dim InsertString As String
        Dim DLCMD As New OleDbCommand 'Leave DLCMD named as is.

        'Build a string to Update the Table with the new DateTime info.
        InsertString = "INSERT INTO TimeLog (License_ID,ScannedAt) VALUES(" & CStr(Row_ID) & ",#" & DateTime.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#)"

        Dim DLDB As OleDbConnection = Nothing
        Dim RentaRexRDR As OleDbDataReader
        Try
            DLDB = New OleDbConnection(gDBConnection)
            DLDB.Open()
            DLCMD.Connection = DLDB
            DLCMD.CommandText = InsertString
            DLCMD.ExecuteNonQuery()
            DLCMD.Dispose()
            DLDB.Close()
        Catch ex As OleDbException
            'An error in the connection: the time was not logged.
            Return False
        Finally
            DLCMD.Dispose()
            If DLDB IsNot Nothing Then DLDB.Dispose()
        End Try
        Return True
    End Function
End Module
End Namespace
