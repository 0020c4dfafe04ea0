' Holds one mobile-app response row: status, service action, NFC machine id, contact choice,
' closing comment and its parent message. The values live in protected backing fields, so
' subclasses can reach them directly. The row maps to the table MobileAppResponses with key
' MobileAppResponse_ID. SaveMe and SaveProperty hand the object to the shared MobileAppResponsesSv
' instance returned by Srv, and lProp supplies property names as strings for single-property
' saves.
Imports NMApp
Imports SQLLib

Namespace OBJ

    Public Class MobileAppResponses
        Inherits SqlObject

        ''' <summary>
        ''' Created lazily on first use of Prop and shared across all instances.
        ''' </summary>
        Private Shared _Prop As lProp
        Protected _Status As Int16
        Protected _WinServAction As Int16
        Protected _NFCMachineId As String
        Protected _ContactTypeChoice As NMApp.MobileApp.ContactTypeChoices
        Protected _ClosingComment As String
        ''' <summary>
        ''' Reference to the MobileAppMessage this response belongs to, exposed through
        ''' MobileAppMessages_Parent.
        ''' </summary>
        Protected _MobileAppMessages_Parent As MobileAppMessage
        ' / <RchUserFields>
        ' / </RchUserFields>

        Public Class lProp
            Inherits PropListBase
            ' / <RchListProperties>
            Public Status As String = "Status"
            Public WinServAction As String = "WinServAction"
            Public NFCMachineId As String = "NFCMachineId"
            Public ContactTypeChoice As String = "ContactTypeChoice"
            Public ClosingComment As String = "ClosingComment"
            Public MobileAppMessages_Parent As String = "MobileAppMessages_Parent"
            ' / </RchListProperties>
        End Class

        ''' <summary>
        ''' Returns one shared lProp, creating it on the first call.
        ''' </summary>
        Public Shared ReadOnly Property Prop() As lProp
            Get
                If (_Prop Is Nothing) Then
                    _Prop = New lProp()
                End If
                Return _Prop
            End Get
        End Property


        ' / <RchPropertiesSv>
        Public Overridable Property Status() As Int16
            Get
                Return Me._Status
            End Get
            Set(ByVal value As Int16)
                Me._Status = value
            End Set
        End Property

        Public Overridable Property WinServAction() As Int16
            Get
                Return Me._WinServAction
            End Get
            Set(ByVal value As Int16)
                Me._WinServAction = value
            End Set
        End Property

        Public Overridable Property NFCMachineId() As String
            Get
                Return Me._NFCMachineId
            End Get
            Set(ByVal value As String)
                Me._NFCMachineId = value
            End Set
        End Property

        Public Overridable Property ContactTypeChoice() As NMApp.MobileApp.ContactTypeChoices
            Get
                Return Me._ContactTypeChoice
            End Get
            Set(ByVal value As NMApp.MobileApp.ContactTypeChoices)
                Me._ContactTypeChoice = value
            End Set
        End Property

        Public Overridable Property ClosingComment() As String
            Get
                Return Me._ClosingComment
            End Get
            Set(ByVal value As String)
                Me._ClosingComment = value
            End Set
        End Property

        Public Overridable Property MobileAppMessages_Parent() As MobileAppMessage
            Get
                Return Me._MobileAppMessages_Parent
            End Get
            Set(value As MobileAppMessage)
                Me._MobileAppMessages_Parent = value
            End Set
        End Property

        ' / </RchPropertiesSv>


        ' / <RchUserMethods>
        ' / </RchUserMethods>

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "MobileAppResponses"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "MobileAppResponse_ID"
            End Get
        End Property

        ''' <summary>
        ''' Returns the service's shared Inst on every access; no service object is created per
        ''' instance.
        ''' </summary>
        Public Shared ReadOnly Property Srv() As Serv.MobileAppResponsesSv
            Get
                Return Serv.MobileAppResponsesSv.Inst
            End Get
        End Property

        ' / <RchUserProperties>
        ' / </RchUserProperties>

        Public Sub SaveMe()
            ' Passes this whole object to the service to be saved.
            Srv.SaveObject(Me)
        End Sub
        Public Sub SaveProperty(ByVal sprop As String)
            ' Saves one named property only. The lProp fields supply matching names, for example
            ' Prop.ClosingComment holds "ClosingComment".
            Srv.SaveObjectOneProperty(Me, sprop)
        End Sub

    End Class
End Namespace
