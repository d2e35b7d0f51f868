' Extends the grid so that copying cells yields a new clipboard object: the base grid's plain text
' is carried over, and its HTML and CSV data are rewrapped as byte streams.
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Public Class DataGridViewEx
   Inherits DataGridView

   ' フォーマットを変更あり
   Public Overrides Function GetClipboardContent() As DataObject
      Dim defaultDataObj As DataObject = MyBase.GetClipboardContent()
      ' When the base returns Nothing, that is passed straight through and no new object is built.
      If defaultDataObj Is Nothing Then
         Return Nothing
      End If
      Dim dataObj As New DataObject()

      ' テキスト
      dataObj.SetData(DataFormats.Text, defaultDataObj.GetData(DataFormats.Text))
      ' HTML
      Dim html As Object = defaultDataObj.GetData(DataFormats.Html)

      Dim stream As MemoryStream = Nothing
      If TypeOf html Is String Then
         ' HTML given as a string is encoded as UTF-8 bytes, while a stream from the base is
         ' passed on as the same object.
         stream = New MemoryStream(Encoding.UTF8.GetBytes(CType(html, String)))
      ElseIf TypeOf html Is MemoryStream Then
         stream = CType(html, MemoryStream)
      End If

      If stream IsNot Nothing Then
         dataObj.SetData(DataFormats.Html, stream)
      End If

      ' CSV
      Dim csv As Object = defaultDataObj.GetData(DataFormats.CommaSeparatedValue)

      Dim resStream As MemoryStream = Nothing
      If TypeOf csv Is String Then
         ' CSV strings are encoded with Encoding.Default, not the UTF-8 used for HTML above.
         resStream = New MemoryStream(Encoding.Default.GetBytes(CType(csv, String)))
      ElseIf TypeOf csv Is MemoryStream Then
         resStream = CType(csv, MemoryStream)
      End If

      If resStream IsNot Nothing Then
         dataObj.SetData(DataFormats.CommaSeparatedValue, resStream)
      End If

      ' Only the text, HTML and CSV formats from the base object are copied into the returned
      ' object.
      Return dataObj
   End Function
End Class
