// Stand-in for the commerce pipeline's interop libraries: the two pipeline-component interfaces
// (Microsoft.CommerceServer.Interop) and the string-keyed dictionary the pipeline hands over
// (Microsoft.CommerceServer.Runtime). The dictionary's default member is Value; a key it does not
// hold reads as DBNull.
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace Microsoft.CommerceServer.Interop
{
    public interface IPipelineComponent
    {
        int Execute(object pdispOrder, object pdispContext, int lFlags);
        void EnableDesign(int fEnable);
    }

    public interface IPipelineComponentAdmin
    {
        object GetConfigData();
        void SetConfigData(object pDict);
    }
}

namespace Microsoft.CommerceServer.Runtime
{
    public interface IDictionary
    {
        [IndexerName("Value")]
        object this[string bstrName] { get; set; }
    }

    public class DictionaryClass : IDictionary
    {
        private readonly Dictionary<string, object> values = new Dictionary<string, object>();

        [IndexerName("Value")]
        public object this[string bstrName]
        {
            get
            {
                object value;
                return values.TryGetValue(bstrName, out value) ? value : DBNull.Value;
            }
            set { values[bstrName] = value; }
        }
    }
}
