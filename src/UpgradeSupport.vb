' Holds one shared MSMQApplication instance, created when the module is first used.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Module UpgradeSupport

    Friend MSMQMSMQApplication_definst As New MSMQ.MSMQApplication

End Module
