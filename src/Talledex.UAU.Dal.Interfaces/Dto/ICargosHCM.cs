/*
 * Declares three read-write string members with no base interface or attributes.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICargosHCM
    {
        string estCar_hcm { get; set; }
        string codCar_hcm { get; set; }
        string titRed_hcm { get; set; }
    }
}
