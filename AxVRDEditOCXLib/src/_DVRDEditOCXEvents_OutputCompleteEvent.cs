/*
 * Reports the end of an output run as an XML information string plus a flag that is set when the
 * run was aborted.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_OutputCompleteEvent
    {
        public bool bAborted;
        public string szOutputInfoXML;

        /// <summary>
        /// Takes the XML string before the abort flag.
        /// </summary>
        public _DVRDEditOCXEvents_OutputCompleteEvent(string szOutputInfoXML, bool bAborted)
        {
            this.szOutputInfoXML = szOutputInfoXML;
            this.bAborted = bAborted;
        }
    }
}
