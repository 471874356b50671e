Option Strict On
Option Explicit On

Imports System


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module GenericResource
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Mesh_Monitor_Utility.GenericResource", GetType(GenericResource).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend ReadOnly Property ACConnected() As String
        Get
            Return ResourceManager.GetString("ACConnected", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ACStatus() As String
        Get
            Return ResourceManager.GetString("ACStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Active() As String
        Get
            Return ResourceManager.GetString("Active", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ADCStatus() As String
        Get
            Return ResourceManager.GetString("ADCStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ADCStatus1() As String
        Get
            Return ResourceManager.GetString("ADCStatus1", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property alarm_() As String
        Get
            Return ResourceManager.GetString("alarm_", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmBatteryVoltage() As String
        Get
            Return ResourceManager.GetString("AlarmBatteryVoltage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmBatteryVoltageReceived() As String
        Get
            Return ResourceManager.GetString("AlarmBatteryVoltageReceived", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmBatteryVoltageRequest() As String
        Get
            Return ResourceManager.GetString("AlarmBatteryVoltageRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmFaultDetailsReceived() As String
        Get
            Return ResourceManager.GetString("AlarmFaultDetailsReceived", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmFaultDetailsRequest() As String
        Get
            Return ResourceManager.GetString("AlarmFaultDetailsRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmIDInformationReceived() As String
        Get
            Return ResourceManager.GetString("AlarmIDInformationReceived", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmIDInformationRequest() As String
        Get
            Return ResourceManager.GetString("AlarmIDInformationRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmSIDMapReceived() As String
        Get
            Return ResourceManager.GetString("AlarmSIDMapReceived", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmSIDMapRequest() As String
        Get
            Return ResourceManager.GetString("AlarmSIDMapRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmStatusReportReceived() As String
        Get
            Return ResourceManager.GetString("AlarmStatusReportReceived", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AlarmStatusRequest() As String
        Get
            Return ResourceManager.GetString("AlarmStatusRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AreBeingChecked() As String
        Get
            Return ResourceManager.GetString("AreBeingChecked", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property AreBeingRequested() As String
        Get
            Return ResourceManager.GetString("AreBeingRequested", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryImpedance() As String
        Get
            Return ResourceManager.GetString("BatteryImpedance", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryImpedance1() As String
        Get
            Return ResourceManager.GetString("BatteryImpedance1", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryLife() As String
        Get
            Return ResourceManager.GetString("BatteryLife", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryStatus() As String
        Get
            Return ResourceManager.GetString("BatteryStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryVoltage() As String
        Get
            Return ResourceManager.GetString("BatteryVoltage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property BatteryVoltageOfRemote() As String
        Get
            Return ResourceManager.GetString("BatteryVoltageOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property CalibrationStatus() As String
        Get
            Return ResourceManager.GetString("CalibrationStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ChamberStatus() As String
        Get
            Return ResourceManager.GetString("ChamberStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property CheckFaultEventsLog() As String
        Get
            Return ResourceManager.GetString("CheckFaultEventsLog", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ChirpsInterference() As String
        Get
            Return ResourceManager.GetString("ChirpsInterference", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property CommandError() As String
        Get
            Return ResourceManager.GetString("CommandError", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property CommandNA() As String
        Get
            Return ResourceManager.GetString("CommandNA", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ConfirmationNoMissingNodes() As String
        Get
            Return ResourceManager.GetString("ConfirmationNoMissingNodes", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ConfirmationReportedMissingNodes() As String
        Get
            Return ResourceManager.GetString("ConfirmationReportedMissingNodes", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Corrupted() As String
        Get
            Return ResourceManager.GetString("Corrupted", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Degraded() As String
        Get
            Return ResourceManager.GetString("Degraded", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DeviceID() As String
        Get
            Return ResourceManager.GetString("DeviceID", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property EEPROMBufferStatus() As String
        Get
            Return ResourceManager.GetString("EEPROMBufferStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property EEPROMStatus() As String
        Get
            Return ResourceManager.GetString("EEPROMStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Ended() As String
        Get
            Return ResourceManager.GetString("Ended", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property EOLState() As String
        Get
            Return ResourceManager.GetString("EOLState", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Error_() As String
        Get
            Return ResourceManager.GetString("Error_", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ErrorInDisplayingMessageBox() As String
        Get
            Return ResourceManager.GetString("ErrorInDisplayingMessageBox", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Failed() As String
        Get
            Return ResourceManager.GetString("Failed", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultDetails() As String
        Get
            Return ResourceManager.GetString("FaultDetails", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultDetailsOfRemote() As String
        Get
            Return ResourceManager.GetString("FaultDetailsOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultEventsLog() As String
        Get
            Return ResourceManager.GetString("FaultEventsLog", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultEventsLogOfRemote() As String
        Get
            Return ResourceManager.GetString("FaultEventsLogOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultEventsRecordExist() As String
        Get
            Return ResourceManager.GetString("FaultEventsRecordExist", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultEventsRecordFound() As String
        Get
            Return ResourceManager.GetString("FaultEventsRecordFound", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultyAlarmsAreBeingLocated() As String
        Get
            Return ResourceManager.GetString("FaultyAlarmsAreBeingLocated", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FaultyAlarmsMessage() As String
        Get
            Return ResourceManager.GetString("FaultyAlarmsMessage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FeatureNA() As String
        Get
            Return ResourceManager.GetString("FeatureNA", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FuseStatus() As String
        Get
            Return ResourceManager.GetString("FuseStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property FWREV() As String
        Get
            Return ResourceManager.GetString("FWREV", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property High() As String
        Get
            Return ResourceManager.GetString("High", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property IdInformation() As String
        Get
            Return ResourceManager.GetString("IdInformation", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property IDInformationOfRemote() As String
        Get
            Return ResourceManager.GetString("IDInformationOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property InformationNA() As String
        Get
            Return ResourceManager.GetString("InformationNA", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property InterlinkInterferenceStatus() As String
        Get
            Return ResourceManager.GetString("InterlinkInterferenceStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property IsBeingRequested() As String
        Get
            Return ResourceManager.GetString("IsBeingRequested", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property IsBeingTested() As String
        Get
            Return ResourceManager.GetString("IsBeingTested", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property LastContact() As String
        Get
            Return ResourceManager.GetString("LastContact", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property LocateFaultyAlarm() As String
        Get
            Return ResourceManager.GetString("LocateFaultyAlarm", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property LOW() As String
        Get
            Return ResourceManager.GetString("LOW", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MeshID() As String
        Get
            Return ResourceManager.GetString("MeshID", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MeshMonitorBusy() As String
        Get
            Return ResourceManager.GetString("MeshMonitorBusy", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MessageDelivered() As String
        Get
            Return ResourceManager.GetString("MessageDelivered", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MessageFailed() As String
        Get
            Return ResourceManager.GetString("MessageFailed", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MessageNotSent() As String
        Get
            Return ResourceManager.GetString("MessageNotSent", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MessageResponseTimedOut() As String
        Get
            Return ResourceManager.GetString("MessageResponseTimedOut", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Missing() As String
        Get
            Return ResourceManager.GetString("Missing", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MissingNeighbour() As String
        Get
            Return ResourceManager.GetString("MissingNeighbour", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property MMUserManual() As Byte()
        Get
            Dim obj As Object = ResourceManager.GetObject("MMUserManual", resourceCulture)
            Return CType(obj,Byte())
        End Get
    End Property
    
    Friend ReadOnly Property NA() As String
        Get
            Return ResourceManager.GetString("NA", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Network() As String
        Get
            Return ResourceManager.GetString("Network", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkBeingCheckedForMissingNodes() As String
        Get
            Return ResourceManager.GetString("NetworkBeingCheckedForMissingNodes", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkBeingReorganisedByRemoving() As String
        Get
            Return ResourceManager.GetString("NetworkBeingReorganisedByRemoving", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkID() As String
        Get
            Return ResourceManager.GetString("NetworkID", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkMissingNodesCheck() As String
        Get
            Return ResourceManager.GetString("NetworkMissingNodesCheck", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkNodes() As String
        Get
            Return ResourceManager.GetString("NetworkNodes", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkReorganise() As String
        Get
            Return ResourceManager.GetString("NetworkReorganise", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkReOrganiseConfirmation() As String
        Get
            Return ResourceManager.GetString("NetworkReOrganiseConfirmation", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkReorganiseMessage() As String
        Get
            Return ResourceManager.GetString("NetworkReorganiseMessage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkSIDMapUpdateRequest() As String
        Get
            Return ResourceManager.GetString("NetworkSIDMapUpdateRequest", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NetworkSingleNodeRemoval() As String
        Get
            Return ResourceManager.GetString("NetworkSingleNodeRemoval", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property No() As String
        Get
            Return ResourceManager.GetString("No", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoContactYet() As String
        Get
            Return ResourceManager.GetString("NoContactYet", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Node() As String
        Get
            Return ResourceManager.GetString("Node", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NodeStatus() As String
        Get
            Return ResourceManager.GetString("NodeStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoDeviceAvailable() As String
        Get
            Return ResourceManager.GetString("NoDeviceAvailable", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoFaultEventsFound() As String
        Get
            Return ResourceManager.GetString("NoFaultEventsFound", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoMissingNodesToBeRemoved() As String
        Get
            Return ResourceManager.GetString("NoMissingNodesToBeRemoved", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoPreviousFaultEvents() As String
        Get
            Return ResourceManager.GetString("NoPreviousFaultEvents", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property NoSerialPort() As String
        Get
            Return ResourceManager.GetString("NoSerialPort", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Ok() As String
        Get
            Return ResourceManager.GetString("Ok", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Overflow() As String
        Get
            Return ResourceManager.GetString("Overflow", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property PadDetected() As String
        Get
            Return ResourceManager.GetString("PadDetected", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property PadStatus() As String
        Get
            Return ResourceManager.GetString("PadStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RadioStatus() As String
        Get
            Return ResourceManager.GetString("RadioStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RemainingSearchTime() As String
        Get
            Return ResourceManager.GetString("RemainingSearchTime", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RemoteBatteryFault() As String
        Get
            Return ResourceManager.GetString("RemoteBatteryFault", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RemoteFault() As String
        Get
            Return ResourceManager.GetString("RemoteFault", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RemoteOffBase() As String
        Get
            Return ResourceManager.GetString("RemoteOffBase", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RemoveMissingNodes() As String
        Get
            Return ResourceManager.GetString("RemoveMissingNodes", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RMBatteryLevel() As String
        Get
            Return ResourceManager.GetString("RMBatteryLevel", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RMBatteryLevel1() As String
        Get
            Return ResourceManager.GetString("RMBatteryLevel1", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RMBatteryVoltage() As String
        Get
            Return ResourceManager.GetString("RMBatteryVoltage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RMStatus() As String
        Get
            Return ResourceManager.GetString("RMStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property RSSI() As String
        Get
            Return ResourceManager.GetString("RSSI", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SDBatteryLevel() As String
        Get
            Return ResourceManager.GetString("SDBatteryLevel", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SDBatteryLevel1() As String
        Get
            Return ResourceManager.GetString("SDBatteryLevel1", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SensorOpenCirc() As String
        Get
            Return ResourceManager.GetString("SensorOpenCirc", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SensorShortCirc() As String
        Get
            Return ResourceManager.GetString("SensorShortCirc", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SerialPortConnectionError() As String
        Get
            Return ResourceManager.GetString("SerialPortConnectionError", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SerialPortSetupError() As String
        Get
            Return ResourceManager.GetString("SerialPortSetupError", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SIDMAP() As String
        Get
            Return ResourceManager.GetString("SIDMAP", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SIDMapOfRemote() As String
        Get
            Return ResourceManager.GetString("SIDMapOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SounderStatus() As String
        Get
            Return ResourceManager.GetString("SounderStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property SPIBufferStatus() As String
        Get
            Return ResourceManager.GetString("SPIBufferStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StartChirpMonitor() As String
        Get
            Return ResourceManager.GetString("StartChirpMonitor", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StartNetworkDetection() As String
        Get
            Return ResourceManager.GetString("StartNetworkDetection", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StartupMessage() As String
        Get
            Return ResourceManager.GetString("StartupMessage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StatusOfRemote() As String
        Get
            Return ResourceManager.GetString("StatusOfRemote", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StopChirpMonitor() As String
        Get
            Return ResourceManager.GetString("StopChirpMonitor", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property StopNetworkDetection() As String
        Get
            Return ResourceManager.GetString("StopNetworkDetection", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TempCalState() As String
        Get
            Return ResourceManager.GetString("TempCalState", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TemperatureDiode() As String
        Get
            Return ResourceManager.GetString("TemperatureDiode", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TemperatureDiode1() As String
        Get
            Return ResourceManager.GetString("TemperatureDiode1", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TemperatureSensor() As String
        Get
            Return ResourceManager.GetString("TemperatureSensor", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TestAlarm() As String
        Get
            Return ResourceManager.GetString("TestAlarm", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property TestAlarmMessage() As String
        Get
            Return ResourceManager.GetString("TestAlarmMessage", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ThermistorStatus() As String
        Get
            Return ResourceManager.GetString("ThermistorStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property ThermoptekStatus() As String
        Get
            Return ResourceManager.GetString("ThermoptekStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property UnableToOpenHelpFile() As String
        Get
            Return ResourceManager.GetString("UnableToOpenHelpFile", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property UnKnown() As String
        Get
            Return ResourceManager.GetString("UnKnown", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property VrefStatus() As String
        Get
            Return ResourceManager.GetString("VrefStatus", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property WaitingForAlarmResponse() As String
        Get
            Return ResourceManager.GetString("WaitingForAlarmResponse", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property WaitingForMessageDeliveryConfirmation() As String
        Get
            Return ResourceManager.GetString("WaitingForMessageDeliveryConfirmation", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property WaitingForMissingNodesReport() As String
        Get
            Return ResourceManager.GetString("WaitingForMissingNodesReport", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property Yes() As String
        Get
            Return ResourceManager.GetString("Yes", resourceCulture)
        End Get
    End Property
End Module
