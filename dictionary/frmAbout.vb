' Fills an about dialog when it loads: the title and caption get the application title, the
' version label gets the version string, and a rich-text box gets RTF built from localized
' headings and addresses. Clicking a link in that text starts it as a process.
Imports System
Imports System.Resources
Imports System.Reflection
Imports System.Text
Imports Forms

Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up strings for the current UI culture from the resources named dictionary.text in this
    ''' assembly.
    ''' </summary>
    Private res As New ResourceManager("dictionary.text",
                                       Assembly.GetExecutingAssembly)

    Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen unter dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs)
        rtfAbout.SaveFile(Application.StartupPath + "\about.rtf")
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) _
            Handles MyBase.Load
        ' The label's designer text is the format string, and a {0} in it receives the application
        ' title.
        lblTitle.Text = String.Format(lblTitle.Text, My.Application.Info.Title)

        Dim sCaption As String = res.GetString("frmAbout_caption")
        Me.Text = String.Format(sCaption,
                                My.Application.Info.Title)
        lblVersion.Text = "Version " + dictionary.getVersionString()
        Dim sLocalProduction As String = res.GetString("frmAbout_production")
        Dim sLocalDevelopment As String = res.GetString("frmAbout_development")
        Dim txtAdress As String = ""
        Dim sLocalDownload As String = res.GetString("frmAbout_download")
        Dim sLocalDictionary As String =
             res.GetString("frmAbout_dictionary")
        txtAdress = "\par\cf0\ulnone\par\pard " + sLocalDownload + " " +
                     "\par " + sLocalDictionary + "\line\cf1\ul " +
                     "http://www.vocabulary.example"

        Dim lines As Integer = 0

        Me.Height += lines
        rtfAbout.Height += lines
        Panel1.Height += lines
        lblCopyright.Top += lines

        ' Colour table entry 1 is blue and is used by \cf1; the localized strings go in unescaped,
        ' so any braces or backslashes in them are read as RTF.
        rtfAbout.Rtf =
        "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl" +
        "{\f0\fswiss\fprq2\fcharset0 Microsoft Sans Serif;}" +
        "{\f1\fnil\fcharset0 Microsoft Sans Serif;}}" +
        "{\colortbl ;\red0\green0\blue255;}" +
        "\viewkind4\uc1\pard\lang2055\f0\fs20 " + sLocalProduction +
        "\par Sample Publisher\line\cf1\ul http://www.vocabulary.example" +
        "\par\cf0\ulnone\par\pard " + sLocalDevelopment +
        " \par Sample Developer\line\cf1\ul http://www.developer.example" +
        txtAdress +
        "\cf0\lang1033\ulnone\f1\fs17\par}"

        Dim enc As Encoding = Encoding.Unicode
        Dim byteArray As Byte() = BitConverter.GetBytes(169)
        ' GetBytes gives four bytes, for example A9 00 00 00 on little-endian hardware, which
        ' decode as UTF-16 to two characters, U+00A9 and U+0000, so only the first is kept below.
        Dim copyRightChar As String = enc.GetChars(byteArray)

        lblCopyright.Text = copyRightChar.Substring(0, 1) +
                             " Sample Publisher 2017"
    End Sub

    Private Sub rtfAbout_LinkClicked(ByVal sender As System.Object,
                                     ByVal e As System.Windows.Forms.LinkClickedEventArgs) _
            Handles rtfAbout.LinkClicked
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub
End Class
