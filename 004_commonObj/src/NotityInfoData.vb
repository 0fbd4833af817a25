''' <summary>
''' Signature for callbacks that take a single Cron_InfoData argument and return nothing.
''' </summary>
Public Delegate Sub NotityInfoData(p_data As Cron_InfoData)
