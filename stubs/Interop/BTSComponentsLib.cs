// Stand-in for the messaging server's component interfaces (BTSComponentsLib): the parts
// implement them and the server calls them.
namespace Microsoft.BizTalk.BTSComponentsLib
{
    public interface IBTSCustomProcessContext
    {
    }

    public interface IBTSCustomProcess
    {
        void Execute(object vDataIn, int nCodePageIn, bool bIsFilePath, ref object nCodePageOut, ref object vDataOut);
        void SetContext(IBTSCustomProcessContext pCtx);
    }

    public interface IBTSAppIntegration
    {
        string ProcessMessage(string strDocument);
    }
}
