// The data-module classes named by IDataCommand, IDataModuleCore and Log.ServiceLog (DataCommand,
// DataModuleCore, DataReader, DataParameter, DataOutputParameter) are not in this part. The same
// classes are built in 024 FENRIZA.AppServices (namespace FENRIZA.AppServices.Database); they are
// joined here under the names this assembly uses.
global using DataCommand = FENRIZA.AppServices.Database.DataCommand;
global using DataModuleCore = FENRIZA.AppServices.Database.DataModuleCore;
global using DataReader = FENRIZA.AppServices.Database.DataReader;
global using DataParameter = FENRIZA.AppServices.Database.DataParameter;
global using DataOutputParameter = FENRIZA.AppServices.Database.DataOutputParameter;
