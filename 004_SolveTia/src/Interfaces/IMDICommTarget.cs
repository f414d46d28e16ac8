/*
 * Requests a host window serves: inventory search, purchase order history, journal lists, license
 * entry and map loading.
 */
using SolveTia.Models;

namespace SolveTia.Interfaces
{
    public interface IMDICommTarget
    {
        InventoryItemModel InventorySearch(bool PartsOnly);
        void PurchaseOrderHistory(string PO);
        void JournalList(string Filters);
        void EnterLicense(DatabaseConnection conn, ILansaZo lic);
        object LoadMapObject();
    }
}
