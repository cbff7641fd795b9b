Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.ServFunctions
Imports Mellaria.SAF.SAFParamsTypeLib


Partial Public Class SAFServ : Implements ISAFServer

    ''' <summary>
    ''' Registers the personnel tables in mSAFTables, with the table name as the first element of
    ''' each key path. Every table here sets CanAdminister to False and SystemDLL to "SAFPersonnel",
    ''' so a table added to this module should get both keys as well as its own flags.
    ''' </summary>
    Private Sub FillTableInfos_SAFPersonnel()
        ' EPEmplExp is not flagged as a register, query or report, yet it still has a manual
        ' MakeReport function in the aggregate menu that uses notification.
        ParamsValue(mSAFTables, New String() {"EPEmplExp", "CanAdminister"}) = False
        ' The literal "SAFPersonnel" is typed out again on each of the 36 tables in this method
        ' and is not drawn from a shared constant. Changing the module name therefore means
        ' editing every SystemDLL line, and a single misspelt copy would leave that one table
        ' pointing elsewhere.
        ParamsValue(mSAFTables, New String() {"EPEmplExp", "SystemDLL"}) = "SAFPersonnel"
        ' Every function entry sets both ShowInMenu and FunctionType. UseNotify is written only
        ' where it is True.
        ParamsValue(mSAFTables, New String() {"EPEmplExp", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ' A function's key path has four parts: the table name, the fixed group "Functions", the
        ' function name, and then the setting. Here that is EPEmplExp, Functions, MakeReport,
        ' FunctionType. A second function on this table would sit beside MakeReport under the same
        ' Functions group.
        ParamsValue(mSAFTables, New String() {"EPEmplExp", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' UseNotify is the only function setting here that holds a Boolean. ShowInMenu and
        ' FunctionType take members of the two SAF enums instead.
        ParamsValue(mSAFTables, New String() {"EPEmplExp", "Functions", "MakeReport", "UseNotify"}) = True
        ' ERActivity has the plain register shape that thirteen tables in this method share
        ' exactly: the two common keys, IsRegister True, and one manual AggregateRecords function
        ' in the aggregate menu. That makes five assignments. Copying one such block and changing
        ' only the table name gives a new table the same registration.
        ParamsValue(mSAFTables, New String() {"ERActivity", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERActivity", "SystemDLL"}) = "SAFPersonnel"
        ' IsRegister is only ever assigned True in this method. Tables that are not registers
        ' simply have no IsRegister line, and eighteen tables set it.
        ParamsValue(mSAFTables, New String() {"ERActivity", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERActivity", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ' Every AggregateRecords entry pairs SAFFMenuAggr with SAFFTypeManual. None of the sixteen
        ' tables that carry AggregateRecords adds UseNotify to it.
        ParamsValue(mSAFTables, New String() {"ERActivity", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' Among the registers, the ones flagged IsQuery are exactly the ones that also set
        ' SecCategory "Register": ERDisability, ERHoliday, ERJob, ERPayAccount and ERPerson. The
        ' other registers set neither key.
        ParamsValue(mSAFTables, New String() {"ERDisability", "IsQuery"}) = True
        ' Key order inside a block is not fixed. Every table flagged IsQuery writes that key
        ' first, ahead of CanAdminister, so a table's settings are best found by searching for its
        ' name rather than by expecting a set line order.
        ParamsValue(mSAFTables, New String() {"ERDisability", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERDisability", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERDisability", "IsRegister"}) = True
        ' SecCategory is the only security key that a register sets. SecObject appears only on the
        ' twelve tables that point at ERPerson, and none of those is a register.
        ParamsValue(mSAFTables, New String() {"ERDisability", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERDisability", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERDisability", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERDivision and ERDivisionPos are registered independently. No key written here links the
        ' second to the first, whereas the ERPerson detail tables do name their parent through
        ' SecObject.
        ParamsValue(mSAFTables, New String() {"ERDivision", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERDivision", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERDivision", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERDivision", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERDivision", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERDivisionPos only gets the two keys that every table here has, with no register, query,
        ' report or security keys and no functions. EPPersonRow, EPPersonVacation and
        ' EPPersonVYear are registered the same way.
        ParamsValue(mSAFTables, New String() {"ERDivisionPos", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERDivisionPos", "SystemDLL"}) = "SAFPersonnel"
        ' ERDocument is a plain register. The related ERPersonDocument further down takes
        ' ERPerson, not ERDocument, as its SecObject.
        ParamsValue(mSAFTables, New String() {"ERDocument", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERDocument", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERDocument", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERDocument", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERDocument", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' EREmplFreeze, EREmploymentAct, EREmplPlace and EREmplType are all plain five-assignment
        ' registers. None of them is tied by any key to EPEmplExp or ERPerson.
        ParamsValue(mSAFTables, New String() {"EREmplFreeze", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EREmplFreeze", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"EREmplFreeze", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"EREmplFreeze", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EREmplFreeze", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"EREmploymentAct", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EREmploymentAct", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"EREmploymentAct", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"EREmploymentAct", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EREmploymentAct", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"EREmplPlace", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EREmplPlace", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"EREmplPlace", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"EREmplPlace", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EREmplPlace", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"EREmplType", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EREmplType", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"EREmplType", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"EREmplType", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EREmplType", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERHoliday is the only register here with no functions, so it has no AggregateRecords
        ' entry.
        ParamsValue(mSAFTables, New String() {"ERHoliday", "IsQuery"}) = True
        ParamsValue(mSAFTables, New String() {"ERHoliday", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERHoliday", "SystemDLL"}) = "SAFPersonnel"
        ' ERHoliday is still flagged IsRegister, so any reader that walks the Functions group of
        ' every register has to allow that group to be absent for this table.
        ParamsValue(mSAFTables, New String() {"ERHoliday", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERHoliday", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERJob", "IsQuery"}) = True
        ' ERJob carries the same five table-level keys as ERDisability and ERPayAccount: IsQuery,
        ' CanAdminister, SystemDLL, IsRegister and SecCategory. On top of these it has the usual
        ' AggregateRecords pair, which makes seven assignments.
        ParamsValue(mSAFTables, New String() {"ERJob", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERJob", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERJob", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERJob", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERJob", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERJob", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERLanguage is a plain register. ERPersonLanguage below is an ERPerson detail table whose
        ' SecObject is ERPerson, not ERLanguage.
        ParamsValue(mSAFTables, New String() {"ERLanguage", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERLanguage", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERLanguage", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERLanguage", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERLanguage", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERPayAccount repeats the seven-assignment query-and-register block used by ERDisability
        ' and ERJob. Only the table name in each path differs.
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "IsQuery"}) = True
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERPayAccount", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"ERPerson", "IsQuery"}) = True
        ' ERPerson has the same five table-level keys as ERDisability, ERJob and ERPayAccount. It
        ' differs from them only in which function it registers.
        ParamsValue(mSAFTables, New String() {"ERPerson", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPerson", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPerson", "IsRegister"}) = True
        ' The SecCategory "Register" written here is also the value that all twelve tables naming
        ' ERPerson as their SecObject carry.
        ParamsValue(mSAFTables, New String() {"ERPerson", "SecCategory"}) = "Register"
        ' ERPerson is the one register whose function is CalculateEmplExp rather than
        ' AggregateRecords. UseNotify is set on just three functions: this one and MakeReport on
        ' EPEmplExp and EPPerson.
        ParamsValue(mSAFTables, New String() {"ERPerson", "Functions", "CalculateEmplExp", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERPerson", "Functions", "CalculateEmplExp", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' Of the three functions with UseNotify, this is the only one not named MakeReport.
        ' Function names are plain string keys, so renaming CalculateEmplExp means changing all
        ' three lines of its path.
        ParamsValue(mSAFTables, New String() {"ERPerson", "Functions", "CalculateEmplExp", "UseNotify"}) = True
        ' ERPersonActivity is the first of the twelve tables that carry SecObject "ERPerson", a
        ' run that ends at WRPersonWork. Each of them writes SecCategory and SecObject after the
        ' two common keys.
        ParamsValue(mSAFTables, New String() {"ERPersonActivity", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonActivity", "SystemDLL"}) = "SAFPersonnel"
        ' The ERPerson detail tables do not set IsRegister. They take SecCategory "Register" and
        ' name ERPerson as their parent security object through SecObject, so renaming ERPerson
        ' means changing every SecObject value that points at it.
        ParamsValue(mSAFTables, New String() {"ERPersonActivity", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonActivity", "SecObject"}) = "ERPerson"
        ' ERDisability stands alone as a register. ERPersonDisability, by contrast, hands its
        ' security to ERPerson through SecObject, and no key here connects the two disability
        ' tables.
        ParamsValue(mSAFTables, New String() {"ERPersonDisability", "IsQuery"}) = True
        ParamsValue(mSAFTables, New String() {"ERPersonDisability", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonDisability", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonDisability", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonDisability", "SecObject"}) = "ERPerson"
        ' ERPersonDocument through ERPersonTraining each have exactly four assignments, the same
        ' as ERPersonActivity. ERPersonDisability is the only table in this run that adds IsQuery.
        ParamsValue(mSAFTables, New String() {"ERPersonDocument", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonDocument", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonDocument", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonDocument", "SecObject"}) = "ERPerson"
        ParamsValue(mSAFTables, New String() {"ERPersonLanguage", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonLanguage", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonLanguage", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonLanguage", "SecObject"}) = "ERPerson"
        ParamsValue(mSAFTables, New String() {"ERPersonSanction", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonSanction", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonSanction", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonSanction", "SecObject"}) = "ERPerson"
        ' ERPersonSupplies has no matching top-level register in this method. Document, Language,
        ' Sanction and Training, by contrast, each have an ER register of their own.
        ParamsValue(mSAFTables, New String() {"ERPersonSupplies", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonSupplies", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonSupplies", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonSupplies", "SecObject"}) = "ERPerson"
        ParamsValue(mSAFTables, New String() {"ERPersonTraining", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonTraining", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonTraining", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonTraining", "SecObject"}) = "ERPerson"
        ' ERPersonVacation and ERPersonVBalance, like ERPersonDisability, are queries but not
        ' registers. Their security still follows ERPerson.
        ParamsValue(mSAFTables, New String() {"ERPersonVacation", "IsQuery"}) = True
        ParamsValue(mSAFTables, New String() {"ERPersonVacation", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonVacation", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonVacation", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonVacation", "SecObject"}) = "ERPerson"
        ' Neither ERPersonVacation nor ERPersonVBalance is joined by any key to EPPersonVacation
        ' or EPPersonVYear, which get only the two common keys further down.
        ParamsValue(mSAFTables, New String() {"ERPersonVBalance", "IsQuery"}) = True
        ParamsValue(mSAFTables, New String() {"ERPersonVBalance", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPersonVBalance", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPersonVBalance", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"ERPersonVBalance", "SecObject"}) = "ERPerson"
        ' ERPosition returns to the plain five-assignment register shape. ERSanction, ERTraining,
        ' ERWork and WREducation repeat that shape unchanged.
        ParamsValue(mSAFTables, New String() {"ERPosition", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERPosition", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERPosition", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERPosition", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERPosition", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"ERSanction", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERSanction", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERSanction", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERSanction", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERSanction", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"ERTraining", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERTraining", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERTraining", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERTraining", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERTraining", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' ERWork is a plain register, while the related WRPersonWork below is an ERPerson detail
        ' table. No key written here joins the two.
        ParamsValue(mSAFTables, New String() {"ERWork", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"ERWork", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"ERWork", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"ERWork", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"ERWork", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' WREducation is the only WR table that is a register. The other three WR tables set no
        ' IsRegister and point their security at ERPerson.
        ParamsValue(mSAFTables, New String() {"WREducation", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"WREducation", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"WREducation", "IsRegister"}) = True
        ParamsValue(mSAFTables, New String() {"WREducation", "Functions", "AggregateRecords", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"WREducation", "Functions", "AggregateRecords", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"WRPersonDependent", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"WRPersonDependent", "SystemDLL"}) = "SAFPersonnel"
        ' Although these tables carry the WR prefix, their security object is ERPerson, the same
        ' as the ER detail tables above.
        ParamsValue(mSAFTables, New String() {"WRPersonDependent", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"WRPersonDependent", "SecObject"}) = "ERPerson"
        ' WRPersonEducation has the same four assignments as the ER detail tables. Its SecObject
        ' is ERPerson, not WREducation.
        ParamsValue(mSAFTables, New String() {"WRPersonEducation", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"WRPersonEducation", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"WRPersonEducation", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"WRPersonEducation", "SecObject"}) = "ERPerson"
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "SecCategory"}) = "Register"
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "SecObject"}) = "ERPerson"
        ' WRPersonWork is the only table tied to ERPerson that registers a function.
        ' UpdateTableStruc is also registered on EPPerson.
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ' Both UpdateTableStruc entries, this one and the one on EPPerson, use the same manual
        ' aggregate-menu pair and leave out UseNotify.
        ParamsValue(mSAFTables, New String() {"WRPersonWork", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' EPPerson sets no IsRegister, IsQuery, SecCategory or SecObject. Beyond the two common
        ' keys it has IsReport and three functions, which is the most functions on any table in
        ' this method.
        ParamsValue(mSAFTables, New String() {"EPPerson", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EPPerson", "SystemDLL"}) = "SAFPersonnel"
        ' EPPerson is the only table flagged IsReport. Its AfterUpdate and UpdateTableStruc
        ' functions are manual and appear in the aggregate menu, while its MakeReport is set up
        ' differently.
        ParamsValue(mSAFTables, New String() {"EPPerson", "IsReport"}) = True
        ' AfterUpdate is registered only on EPPerson. It takes the same manual aggregate-menu pair
        ' as the other manual functions.
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "AfterUpdate", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "AfterUpdate", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "UpdateTableStruc", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuAggr
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "UpdateTableStruc", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeManual
        ' This is the only function in this method that is Automatic and has menu type
        ' SAFFMenuNotDefined. Every other function is Manual and shown in the aggregate menu,
        ' including MakeReport on EPEmplExp.
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "MakeReport", "ShowInMenu"}) = SAFFunctionMenuTypeEnum.SAFFMenuNotDefined
        ' EPEmplExp and EPPerson both register a function named MakeReport with different
        ' settings. The settings therefore live per table: the same function name under another
        ' table keeps its own ShowInMenu, FunctionType and UseNotify.
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "MakeReport", "FunctionType"}) = SAFFunctionTypeEnum.SAFFTypeAutomatic
        ' UseNotify is True here even though the function is automatic, so in this data
        ' notification is not limited to manual functions.
        ParamsValue(mSAFTables, New String() {"EPPerson", "Functions", "MakeReport", "UseNotify"}) = True
        ' EPPersonRow, EPPersonVacation and EPPersonVYear come after EPPerson but carry no
        ' SecObject. Nothing written here ties them to EPPerson the way the detail tables are tied
        ' to ERPerson.
        ParamsValue(mSAFTables, New String() {"EPPersonRow", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EPPersonRow", "SystemDLL"}) = "SAFPersonnel"
        ParamsValue(mSAFTables, New String() {"EPPersonVacation", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EPPersonVacation", "SystemDLL"}) = "SAFPersonnel"
        ' Every statement in this method is an assignment through ParamsValue on mSAFTables. The
        ' method returns nothing, so its whole effect lies in the keys set above, and each key
        ' path is written only once.
        ParamsValue(mSAFTables, New String() {"EPPersonVYear", "CanAdminister"}) = False
        ParamsValue(mSAFTables, New String() {"EPPersonVYear", "SystemDLL"}) = "SAFPersonnel"

    End Sub

End Class
