/*
 * Carries one barcode string as a settable property, with no validation.
 */
namespace JACKPOT.Repository
{
    public class AdvanceBarCode
    {
        public string barCode { get; set; }
    }
}
