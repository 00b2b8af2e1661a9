// Stand-in for the enums of the maker's COM type library bp_Runtime. The callers use three naming schemes for
// the same values, so several members share one value.
namespace bp_Runtime
{
    public enum enumPOST_SenderType { PSTSndProgram = 0, enumPostSender_Program = 0, enumPostSender_User = 1, st_Adress = 1 }

    public enum enumPOST_ReceiverType { PSTReceiverTypModule = 0, enumPostReceiver_Program = 0, rt_Specified = 0 }

    public enum enumPOST_MessageType { PSTMsgTypKeyword = 0, mt_Command = 0, enumPostMsgTyp_Notification = 1, mt_Info = 1 }

    public enum enumCLIP_StorageArea { enumCLIP_STORAGEAREA_NULL = 0, CLIP_SINGLE = 1, CLIP_Shared = 2, adress = 3, sa_Public = 4 }

    /// <summary>Values equal those of enumCLIP_StorageArea: Clear(x) empties that area.</summary>
    public enum enumCLIP_DeleteArea { CLIP_Shared = 2, Address = 3 }

    public enum enumWWW_Contact { enSoftwareService, enProductInfo, enContact, enSeminarDates, enOnlineBestellung, enWebsite }
}
