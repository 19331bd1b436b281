// Namespaces the files import and nothing in them is used.
namespace FamilyBudget.Manager { internal class ManagerNamespace { } }
namespace FamilyBudget.DataSet { internal class DataSetNamespace { } }
namespace FamilyBudget.Command { internal class CommandNamespace { } }
namespace FamilyBudget.Design { internal class DesignNamespace { } }
namespace FamilyBudget.DataBase { internal class DataBaseNamespace { } }
namespace FamilyBudget.DataBase.BudgetDataSetTableAdapters { internal class TableAdaptersNamespace { } }
namespace FamilyBudget.BudgetDataSetTableAdapters { internal class TableAdaptersNamespace { } }
