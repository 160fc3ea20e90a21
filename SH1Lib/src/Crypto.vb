Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Security.Cryptography
Imports System
Imports System.Management

''' <summary>
''' The ComClass attribute takes the three GUID constants below, so COM clients see fixed class,
''' interface and event identities for this class.
''' </summary>
<ComClass(Crypto.ClassId, Crypto.InterfaceId, Crypto.EventsId)> Public Class Crypto

    Public Const ClassId As String = "6629D8CA-2116-464A-A1C6-13224A335DE5"
    Public Const InterfaceId As String = "CF65857B-FD20-4060-A90E-B09521AAE994"
    Public Const EventsId As String = "227C78DA-31D6-46EE-A356-0CD8CD1946E1"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Salt is appended to TextToHash before UTF-8 encoding, so the pairs ("ab","c") and ("a","bc")
    ''' hash alike; the result is always the 28-character Base64 form of the 20-byte SHA-1 digest.
    ''' </summary>
    Public Function Encrypt(ByVal TextToHash As String, ByVal Salt As String) As String
        Dim bytHash() As Byte

        'Create the SHA1 class instance, converting the input and salt to a (UTF8-encoded) byte array
        Dim mySHA As New SHA1CryptoServiceProvider
        Dim Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(TextToHash & Salt)
        bytHash = mySHA.ComputeHash(Bytes)
        ' Clear releases the provider once the digest is held in bytHash.
        mySHA.Clear()

        'Return a base64 encoded string
        Return System.Convert.ToBase64String(bytHash)
    End Function

    Public Function getDiskModel() As String
        Dim Mos As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        Dim Mbo As ManagementObject
        Dim Odm As String
        ' Keeps the Model of the first drive whose Model is not empty; if no drive qualifies, Odm
        ' is returned unassigned.
        For Each Mbo In Mos.Get
            If Not Mbo("Model") = "" Then
                Odm = Mbo("Model").ToString()
                Exit For
            End If
        Next
        Return Odm
    End Function

    Public Function getOSSerial() As String
        Dim Mos As New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
        Dim Mbo As ManagementObject
        Dim OSn As String
        ' Takes the SerialNumber of the first operating system instance that reports a non-empty
        ' one.
        For Each Mbo In Mos.Get
            If Not Mbo("SerialNumber") = "" Then
                OSn = Mbo("SerialNumber").ToString()
                Exit For
            End If
        Next
        Return OSn
    End Function

    Public Function getHDSerial() As String
        Dim myDisk As ManagementObject
        Dim sDiskLetter As String
        Dim sPath As String
        Dim HDSerial As String

        sDiskLetter = "C"
        ' Builds the object path Win32_LogicalDisk="C:" with the key in quotes, so only drive C's
        ' volume serial is read.
        sPath = "Win32_LogicalDisk=" & Chr(34) & sDiskLetter & ":" & Chr(34)

        myDisk = New ManagementObject(sPath)
        HDSerial = myDisk("VolumeSerialNumber")

        Return HDSerial
    End Function

    Public Function getProcessorID() As String
        Dim Mos As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim Mbo As ManagementObject
        Dim PID As String
        ' Same first-non-empty pattern, applied to ProcessorId.
        For Each Mbo In Mos.Get
            If Not Mbo("ProcessorId") = "" Then
                PID = Mbo("ProcessorId").ToString()
                Exit For
            End If
        Next
        Return PID
    End Function

    Public Function getMACID() As String
        ' AdapterTypeId 0 limits the query to Ethernet 802.3 adapters.
        Dim Mos As New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapter WHERE AdapterTypeId=0")
        Dim Mbo As ManagementObject
        Dim MID As String
        For Each Mbo In Mos.Get
            If Not Mbo("MACAddress") = "" Then

                MID = Mbo("MACAddress").ToString()
                Exit For
            Else
                ' "err" is only a placeholder: a later adapter with a MAC overwrites it, and with
                ' no matching adapters MID stays unassigned.
                MID = "err"
            End If
        Next

        Return MID
    End Function


End Class
