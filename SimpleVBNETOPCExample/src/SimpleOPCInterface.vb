Option Strict Off
Option Explicit On 
Imports System.Runtime.InteropServices
Imports OPCAutomation
Partial Public Class SimpleOPCInterface
	Inherits System.Windows.Forms.Form
	
	'******************************************************************************
	'SimpleOPCInterface.vb - A simple example to demonstrate how to access an OPC
	'server using VB.NET.  Uses the OPCDA Automation Wrapper (OPC Core Components) 
	'described in the specification from the OPC Foundation.
	'
	'By using the OPCDA Automation Wrapper, this interface can be written like a
	'traditional COM client without requiring the creation of Interop assemblies
	'or complex efforts to define the method calls in a completely strong typed 
	'.NET environment.
	'
	'NOTES:
	' - This interface uses an Automation Wrapper which is compiled unmanaged code
	'   it is Apartment Threaded, so using this as is MUST be done in an STA thread.
	'   Running the code in the main thread is OK, but other thread models MUST
	'   implement STA.
	' - The DAAutoWrapper makes heavy use of Variants, and hence Objects in their 
	'   place in .NET.
	' - All arrays are single dimension, zero based to be compatible with .NET
	'   (required for interop with managed code and the runtime).  Basically arrays
	'   MUST start at 0 and be single dimension only.
	'******************************************************************************
	
	'Code based COM Client Example - to be like VB6 COM Client
	
	Private Const NUMITEMS As Integer = 10
	
	'Define an array of handles to the OPC Items to be accessed synchronously
	Private ItemServerHandles As System.Array
	
	'Define an array of object for the values to write into
	Private OPCItemValueToWrite() As Object
	
	''' <summary>
	''' Splits wrTxt at commas and converts one field into each element, in the element type given
	''' by CanonDT. For example, "1,2,3" into a 3-element array gives fields at (pos1, length)
	''' (1,1), (3,1) and (5,1). It returns False after showing a message, so the caller can stop
	''' before writing.
	''' </summary>
	Private Function LoadArray(ByRef AnArray As System.Array, ByVal CanonDT As Short, ByRef wrTxt As String) As Boolean
		
		'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		Try
			Dim i, pos1, pos2, txtLen As Integer
			' Mid and InStr count from 1, not 0, so the first field starts at position 1.
			pos1 = 1
			txtLen = Len(wrTxt)
			For i = AnArray.GetLowerBound(0) To AnArray.GetUpperBound(0)
				' This finds the comma that ends the current field. It searches only from pos1, so
				' earlier commas are never found again.
				pos2 = InStr(pos1, wrTxt, ",")
				' Every element except the last must be ended by a comma. Too few commas means the
				' text holds fewer values than the item's array size.
				If i < AnArray.GetUpperBound(0) Then
					If pos2 = 0 Then
						MsgBox("Write Value: Incorrect Number of Items for Array Size?", MsgBoxStyle.Exclamation)
						LoadArray = False
						' LoadArray was just set to False, so leaving the Try here returns False
						' without converting the remaining elements.
						Exit Try
					End If
				Else
					' The last element takes the rest of the text. Extra commas stay in this
					' field, so a numeric conversion fails and a string element keeps the commas.
					pos2 = txtLen + 1
				End If
				Select Case CanonDT
					Case VarEnum.VT_UI1
						' An empty field, such as the one between two adjacent commas, or a value
						' outside the element type's range throws. The Catch below turns that into
						' a message and a False return.
						AnArray(i) = System.Convert.ToByte(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_I1
						AnArray(i) = System.Convert.ToSByte(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_UI2
						AnArray(i) = System.Convert.ToUInt16(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_I2
						AnArray(i) = System.Convert.ToInt16(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_UI4
						AnArray(i) = System.Convert.ToUInt32(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_I4
						AnArray(i) = System.Convert.ToInt32(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_R4
						AnArray(i) = System.Convert.ToSingle(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_R8
						AnArray(i) = System.Convert.ToDouble(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_BOOL
						AnArray(i) = System.Convert.ToBoolean(Mid(wrTxt, pos1, pos2 - pos1))
					Case VarEnum.VT_BSTR
						AnArray(i) = Mid(wrTxt, pos1, pos2 - pos1)
					Case Else
						MsgBox("Write Value Unknown data type", MsgBoxStyle.Exclamation)
						LoadArray = False
						Exit Try
				End Select
				' Skips past the comma so the next field starts on its first character.
				pos1 = pos2 + 1
			Next i
			LoadArray = True
		Catch excep As Exception
			' Any conversion exception ends up here, so the array is never partly written to the
			' server.
			MsgBox("Write Value generated Exception: " & excep.Message, MsgBoxStyle.Exclamation, "SimpleOPCInterface Exception")
			LoadArray = False
		End Try
	End Function
	
	''' <summary>
	''' Writes one value to the item that matches the pressed button. Nothing is written if there is
	''' no connected group. Conversion errors and server errors are reported by message box.
	''' </summary>
	Private Sub OPCItemWriteButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		'Interface for user to write a value to an Item on the OPC Server.  This function
		'just writes a value to the OPC Server Item.  No callbacks are registered, and
		'this is straight Client -> OPC Server communication
		'Basically code up an interface for a VB Client to write to OPC Server
		
		If Not ConnectedGroup Is Nothing Then
			' This -1 never reaches the arrays, because every branch below assigns an index.
			Dim WriteIndex As Short = -1
			'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If eventSender.Name = "_OPCItemWriteButton_0" Then
				' Buttons _0 to _8 map to item indexes 1 to 9. The item arrays are used from index
				' 1.
				WriteIndex = 1
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_1" Then 
				WriteIndex = 2
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_2" Then 
				WriteIndex = 3
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_3" Then 
				WriteIndex = 4
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_4" Then 
				WriteIndex = 5
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_5" Then 
				WriteIndex = 6
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_6" Then 
				WriteIndex = 7
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_7" Then 
				WriteIndex = 8
				'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ElseIf eventSender.Name = "_OPCItemWriteButton_8" Then 
				WriteIndex = 9
			Else
				' Any other sender writes item NUMITEMS, so ItemServerHandles and OPCItemIsArray
				' need an upper bound of at least NUMITEMS.
				WriteIndex = NUMITEMS
			End If
			
			' Conversion of the entered text happens inside this Try as well. A bad scalar value
			' is reported here and no write is sent.
			Try
				Dim opcItem As OPCItem
				Dim ErrorArray As System.Array
				Dim ItemCount As Short = 1
				' Only index 1 of Svr and val is filled, matching ItemCount = 1. Element 0 stays
				' unused.
				Dim Svr(1) As Integer
				Dim val(1) As Object
				Dim CanonicalDataType As Short
				
				Svr(1) = ItemServerHandles(WriteIndex)
				' The item is looked up only to learn its canonical data type, which decides how
				' the text is converted.
				opcItem = ConnectedGroup.OPCItems.GetOPCItem(ItemServerHandles(WriteIndex))
				
				CanonicalDataType = opcItem.CanonicalDataType
				' VT_ARRAY (8192) is the array flag. For example, 8196 (array of VT_R4) becomes 4. Any
				' other flag bits are left in place, and that value then falls to Case Else below.
				If CanonicalDataType > VarEnum.VT_ARRAY Then CanonicalDataType = CanonicalDataType - VarEnum.VT_ARRAY 'If Array, Strip array flag bit to get base type
				
				Select Case CanonicalDataType
					Case VarEnum.VT_UI1
						' A positive OPCItemIsArray entry is the element count. Zero means the
						' whole text is converted as one scalar.
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							' CreateInstance gives a zero-based array of that length. The text
							' must therefore hold exactly that many comma-separated values, or the
							' last one absorbs the extras.
							AnArray = System.Array.CreateInstance(GetType(Byte), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							' The whole typed array goes into one slot, so it is written as a
							' single array value for the item.
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToByte(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_I1
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(SByte), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToSByte(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_UI2
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(UShort), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToUInt16(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_I2
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(Short), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToInt16(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_UI4
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(UInteger), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToUInt32(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_I4
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(Integer), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToInt32(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_R4
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(Single), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToSingle(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_R8
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(Double), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToDouble(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_BOOL
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(Boolean), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToBoolean(OPCItemValueToWrite(WriteIndex).Text)
						End If
					Case VarEnum.VT_BSTR
						If OPCItemIsArray(WriteIndex) > 0 Then
							Dim AnArray As System.Array
							AnArray = System.Array.CreateInstance(GetType(String), OPCItemIsArray(WriteIndex))
							'UPGRADE_ISSUE: Couldn't resolve default property of object OPCItemValueToWrite. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not LoadArray(AnArray, CanonicalDataType, OPCItemValueToWrite(WriteIndex).Text) Then Exit Sub
							val(1) = AnArray
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object OPCItemValueToWrite(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							val(1) = System.Convert.ToString(OPCItemValueToWrite(WriteIndex).Text)
						End If
					' Types outside these ten, including the array flag alone, are rejected before
					' SyncWrite is called.
					Case Else
						MsgBox("OPCItemWriteButton Unknown data type", MsgBoxStyle.Exclamation)
						Exit Sub
				End Select
				
				' This call blocks until the server answers. ErrorArray receives one result per
				' handle, in the same positions as Svr.
				ConnectedGroup.SyncWrite(ItemCount, Svr, val, ErrorArray)
				' A nonzero entry is the server's error code for this item. Errors raised by the
				' call itself go to the Catch below.
				If ErrorArray(1) <> 0 Then
					MsgBox("SyncItemServerError: " & ErrorArray(1))
				End If
			Catch excep As Exception
				MessageBox.Show("OPC server write item failed with exception: " & excep.Message, "SimpleOPCInterface Exception", MessageBoxButtons.OK)
			End Try
		End If
	End Sub
	
	
	Private OPCItemWriteButton() As Object
	''' <summary>
	''' Holds the element count of each item (0 for a scalar), indexed by the same WriteIndex as
	''' ItemServerHandles.
	''' </summary>
	Private OPCItemIsArray() As Integer
	Public WithEvents _OPCItemWriteButton_8 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_7 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_6 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_5 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_4 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_3 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_2 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_1 As System.Windows.Forms.Button
	Public WithEvents _OPCItemWriteButton_0 As System.Windows.Forms.Button
	''' <summary>
	''' The write handler does nothing while this is Nothing.
	''' </summary>
	Private WithEvents ConnectedGroup As OPCGroup
	
	Private ConnectedOPCServer As OPCServer
	
	'The item name boxes: box i - 1 names the item at index i of ItemServerHandles
	Private OPCItemName() As System.Windows.Forms.TextBox
	
	Private Sub SimpleOPCInterface_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'The control arrays count from 1, as the write handler's WriteIndex does
		OPCItemName = New System.Windows.Forms.TextBox() {_OPCItemName_0, _OPCItemName_1, _OPCItemName_2, _OPCItemName_3, _OPCItemName_4, _OPCItemName_5, _OPCItemName_6, _OPCItemName_7, _OPCItemName_8, _OPCItemName_9}
		OPCItemValueToWrite = New Object() {Nothing, _OPCItemValueToWrite_0, _OPCItemValueToWrite_1, _OPCItemValueToWrite_2, _OPCItemValueToWrite_3, _OPCItemValueToWrite_4, _OPCItemValueToWrite_5, _OPCItemValueToWrite_6, _OPCItemValueToWrite_7, _OPCItemValueToWrite_8, _OPCItemValueToWrite_9}
		OPCItemWriteButton = New Object() {Nothing, _OPCItemWriteButton_0, _OPCItemWriteButton_1, _OPCItemWriteButton_2, _OPCItemWriteButton_3, _OPCItemWriteButton_4, _OPCItemWriteButton_5, _OPCItemWriteButton_6, _OPCItemWriteButton_7, _OPCItemWriteButton_8, _OPCItemWriteButton_9}
		Dim i As Short
		For i = 1 To NUMITEMS
			AddHandler CType(OPCItemWriteButton(i), System.Windows.Forms.Button).Click, AddressOf OPCItemWriteButton_Click
		Next i
	End Sub
	
	Private Sub OPCServerConnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPCServerConnect.Click
		Try
			ConnectedOPCServer = New OPCServer
			ConnectedOPCServer.Connect(OPCServerName.Text, OPCNodeName.Text)
			OPCServerConnect.Enabled = False
			OPCGroupName.Enabled = True
			GroupUpdateRate.Enabled = True
			GroupDeadBand.Enabled = True
			GroupActiveState.Enabled = True
			AddOPCGroup.Enabled = True
		Catch excep As Exception
			ConnectedOPCServer = Nothing
			MessageBox.Show("OPC server connect failed with exception: " & excep.Message, "SimpleOPCInterface Exception", MessageBoxButtons.OK)
		End Try
	End Sub
	
	Private Sub AddOPCGroup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddOPCGroup.Click
		Try
			Dim UpdateRate As Integer = CInt(GroupUpdateRate.Text)
			Dim DeadBand As Single = CSng(GroupDeadBand.Text)
			ConnectedGroup = ConnectedOPCServer.OPCGroups.Add(OPCGroupName.Text)
			ConnectedGroup.UpdateRate = UpdateRate
			ConnectedGroup.DeadBand = DeadBand
			ConnectedGroup.IsActive = GroupActiveState.Checked
			AddOPCGroup.Enabled = False
			Dim i As Short
			For i = 1 To NUMITEMS
				OPCItemName(i - 1).Enabled = True
			Next i
			OPCAddItems.Enabled = True
		Catch excep As Exception
			MessageBox.Show("OPC server add group failed with exception: " & excep.Message, "SimpleOPCInterface Exception", MessageBoxButtons.OK)
		End Try
	End Sub
	
	''' <summary>
	''' Adds the items named in the item boxes. An item that the server takes gets its write controls;
	''' the IDs it refuses are listed with the server's error codes (empty boxes are not listed).
	''' </summary>
	Private Sub OPCAddItems_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPCAddItems.Click
		Try
			Dim i As Short
			Dim OPCItemIDs(NUMITEMS) As String
			Dim ClientHandles(NUMITEMS) As Integer
			Dim AddItemServerErrors As System.Array
			Dim Refused As String = ""
			For i = 1 To NUMITEMS
				OPCItemIDs(i) = OPCItemName(i - 1).Text
				ClientHandles(i) = i
			Next i
			ConnectedGroup.OPCItems.AddItems(NUMITEMS, OPCItemIDs, ClientHandles, ItemServerHandles, AddItemServerErrors)
			ReDim OPCItemIsArray(NUMITEMS)
			For i = 1 To NUMITEMS
				If AddItemServerErrors(i) = 0 Then
					Dim ItemValue As Object = ConnectedGroup.OPCItems.GetOPCItem(ItemServerHandles(i)).Value
					If IsArray(ItemValue) Then OPCItemIsArray(i) = UBound(ItemValue) - LBound(ItemValue) + 1
				ElseIf OPCItemIDs(i) <> "" Then
					Refused = Refused & vbCrLf & OPCItemIDs(i) & ": " & AddItemServerErrors(i)
				End If
				OPCItemValueToWrite(i).Enabled = (AddItemServerErrors(i) = 0)
				OPCItemWriteButton(i).Enabled = (AddItemServerErrors(i) = 0)
			Next i
			If Refused <> "" Then
				MsgBox("AddItems Server Error:" & Refused, MsgBoxStyle.Exclamation)
			End If
		Catch excep As Exception
			MessageBox.Show("OPC server add items failed with exception: " & excep.Message, "SimpleOPCInterface Exception", MessageBoxButtons.OK)
		End Try
	End Sub
End Class
