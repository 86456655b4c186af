''' <summary>
''' Collects the element, attribute and XPath strings used to read and write the establishment XML,
''' grouped by the item they belong to. It also holds a few non-string values: two sentinel IDs, the
''' current file version and an array of the four unit facings. Many names repeat across groups,
''' such as "name", "type", "size", "qty" and "large-insignia", so a name only identifies data
''' together with the element it is looked up under. The absolute XPath strings are written out as
''' literals and do not follow changes to the name constants.
''' </summary>
Module EstabEditorConstants

	' Global ID Constants
	Public Const kEstabXML_ObjectID As String = "id"
	''' <summary>
	''' Both sentinels are negative and differ from each other, so a comparison can tell
	''' kObjectID_Null and kObjectID_Root apart.
	''' </summary>
	Public Const kObjectID_Null As Integer = -1
	Public Const kObjectID_Root As Integer = -2

	' The root element holding all of Establishment's data.
	Public Const kEstabXML_Root As String = "estab-data"

	' EstabXML File Version Constants
	Public Const kEstabXML_FileVersion As String = "version"
	''' <summary>
	''' Unlike the neighbouring constants, this is an Integer value rather than an XML name.
	''' </summary>
	Public Const kEstabXML_CurrentFileVersion As Integer = 3

	' Basic Establishment data.
	Public Const kEstabXML_EstabName As String = "name"
	Public Const kEstabXML_EstabDescription As String = "description"

	' Side data and XML template
	Public Const kEstabXML_Side As String = "side"
	''' <summary>
	''' The side insignia names are the same strings as the nation and service ones, so which
	''' insignia is read depends on whether the lookup starts at a side, nation or service element.
	''' </summary>
	Public Const kEstabXML_SideLargeInsignia As String = "large-insignia"
	Public Const kEstabXML_SideSmallInsignia As String = "small-insignia"
	Public Const kEstabXML_SideBasicsConsumptionRate As String = "basics-consumption-rate"
	Public Const kEstabXML_SideDefaultEnemyAPerFP As String = "default-enemy-aper-fp"
	Public Const kEstabXML_SideDefaultEnemyAArmFP As String = "default-enemy-aarm-fp"

	' Nation item data and XML template
	Public Const kEstabXML_Nation As String = "nation"
	Public Const kEstabXML_Nationality As String = "nationality"
	Public Const kEstabXML_NationLargeInsignia As String = "large-insignia"
	Public Const kEstabXML_NationSmallInsignia As String = "small-insignia"

	' Service item data and XML template
	Public Const kEstabXML_Service As String = "service"
	Public Const kEstabXML_ServiceLargeInsignia As String = "large-insignia"
	Public Const kEstabXML_ServiceSmallInsignia As String = "small-insignia"
	Public Const kEstabXML_RankList As String = "rank-list"
	Public Const kEstabXML_Rank As String = "rank"
	Public Const kEstabXML_RankFullName As String = "full-name"
	Public Const kEstabXML_RankShortName As String = "short-name"
	Public Const kEstabXML_DefaultIconColors As String = "default-icon-colors"

	''' <summary>
	''' This is a relative path: evaluated from a service element, it selects each rank inside that
	''' service's rank-list, matching kEstabXML_RankList and kEstabXML_Rank.
	''' </summary>
	Public Const kEstabXPath_ServiceRankItems As String = "rank-list/rank"
	''' <summary>
	''' This absolute path spells out the root, side, nation and service nesting as literals, so
	''' renaming kEstabXML_Root, kEstabXML_Side, kEstabXML_Nation or kEstabXML_Service means editing
	''' this string too.
	''' </summary>
	Public Const kEstabXPath_AllServices As String = "/estab-data/side/nation/service"

	' Force item data and XML template
	Public Const kEstabXML_Force As String = "force"
	Public Const kEstabXML_ForceIcon As String = "icon"
	Public Const kEstabXML_ForceType As String = "type"
	Public Const kEstabXML_SubForceType As String = "sub-type"
	''' <summary>
	''' This is the same string as kEstabXML_EquipmentSize; the two are told apart only by the
	''' element they are read from.
	''' </summary>
	Public Const kEstabXML_ForceSize As String = "size"
	Public Const kEstabXML_CombatClass As String = "combat-class"
	Public Const kEstabXML_TargetClass As String = "target-class"
	Public Const kEstabXML_InfantryValue As String = "infantry-value"
	Public Const kEstabXML_ReconValue As String = "recon-value"
	Public Const kEstabXML_EngineeringValue As String = "engineering-value"
	Public Const kEstabXML_MapMovementEffectType As String = "move-type"
	''' <summary>
	''' This has the same value as kEstabXML_VehicleSpeed, so force speed and vehicle speed share a
	''' node name.
	''' </summary>
	Public Const kEstabXML_Speed As String = "speed"
	Public Const kEstabXML_DeploymentDuration As String = "deployment-duration"
	Public Const kEstabXML_ReadyToFireDuration As String = "ready-to-fire-duration"
	Public Const kEstabXML_ReadyToBombardDuration As String = "ready-to-bombard-duration"
	Public Const kEstabXML_PersonnelQuantity As String = "pers-qty"
	Public Const kEstabXML_StaffCapacity As String = "staff-capacity"
	Public Const kEstabXML_BasicsQuantity As String = "basics-qty"
	Public Const kEstabXML_BasicsConsumptionRateModifier As String = "basics-consumption-rate-modifier"
	Public Const kEstabXML_FuelQuantity As String = "fuel-qty"
	Public Const kEstabXML_FuelLoad As String = "fuel-load"
	Public Const kEstabXML_UnitAmmoList As String = "ammo-list"
	Public Const kEstabXML_UnitAmmoItem As String = "ammo"
	''' <summary>
	''' Ammo and equipment entries share "name" but use different ID names, ammo-object-id and
	''' equipment-object-id, so code reading an entry must pick the ID constant for the list it
	''' walks.
	''' </summary>
	Public Const kEstabXML_UnitAmmoItemName As String = "name"
	Public Const kEstabXML_UnitAmmoItemID As String = "ammo-object-id"
	Public Const kEstabXML_UnitAmmoItemQty As String = "qty"
	Public Const kEstabXML_UnitEquipmentList As String = "equipment-list"
	Public Const kEstabXML_UnitEquipmentItem As String = "equipment"
	Public Const kEstabXML_UnitEquipmentItemName As String = "name"
	Public Const kEstabXML_UnitEquipmentItemID As String = "equipment-object-id"
	Public Const kEstabXML_UnitEquipmentItemQty As String = "qty"
	Public Const kEstabXML_CommanderRank As String = "commander-rank"
	Public Const kEstabXML_CanBombard As String = "can-bombard"
	Public Const kEstabXML_Capabilities As String = "capabilities"
	Public Const kEstabXML_IsCapable As String = "is-capable"


	Public Const kEstabXML_UnitFormations As String = "unit-formations"
	Public Const kEstabXML_ForceFormations As String = "force-formations"

	''' <summary>
	''' With no leading slash, this path selects only the force elements that are direct children of
	''' the context node; forces deeper down are not returned by one evaluation.
	''' </summary>
	Public Const kEstabXPath_Forces As String = "force"

	' Vehicle item data and XML template
	Public Const kEstabXML_Vehicle As String = "vehicle"
	Public Const kEstabXML_VehicleType As String = "type"
	Public Const kEstabXML_VehicleSpeed As String = "speed"
	Public Const kEstabXML_VehicleFuelConsumption As String = "fuel-consumption"
	Public Const kEstabXML_VehicleFuelCapacity As String = "fuel-capacity"
	Public Const kEstabXML_VehicleRonsonability As String = "ronsonability"
	Public Const kEstabXML_VehicleMaxGradient As String = "max-gradient"
	Public Const kEstabXML_VehicleMaxFordingDepth As String = "max-fording-depth"
	''' <summary>
	''' The stored name is max-trench-width, and files use this string value whatever the constant
	''' is called.
	''' </summary>
	Public Const kEstabXML_VehicleMaxTrenchCrossing As String = "max-trench-width"
	Public Const kEstabXML_VehicleTowingCapacity As String = "towing-capacity"
	Public Const kEstabXML_VehiclePersonnelCapacity As String = "personnel-capacity"
	Public Const kEstabXML_VehicleBulkFuelCapacity As String = "bulk-fuel-capacity"
	Public Const kEstabXML_VehiclePayloadCapacity As String = "payload-capacity"
	Public Const kEstabXML_VehicleTakeCoverMod As String = "take-cover-mod"
	Public Const kEstabXML_VehicleHasTurret As String = "has-turret"
	Public Const kEstabXML_VehicleHasOpenTop As String = "has-open-top"
	Public Const kEstabXML_VehicleBattleWeight As String = "battle-weight"
	Public Const kEstabXML_VehicleArmour As String = "armour"
	Public Const kEstabXML_VehicleArmour_Front As String = "front"
	Public Const kEstabXML_VehicleArmour_Side As String = "side"
	Public Const kEstabXML_VehicleArmour_Rear As String = "rear"
	Public Const kEstabXML_VehicleArmour_Top As String = "top"

	''' <summary>
	''' This absolute path selects vehicles only as direct children of the root, and its literal
	''' estab-data must stay equal to kEstabXML_Root.
	''' </summary>
	Public Const kEstabXPath_Vehicles As String = "/estab-data/vehicle"
	Public Const kEstabXPath_VehicleArmourFront As String = "armour/@front"
	Public Const kEstabXPath_VehicleArmourSide As String = "armour/@side"
	Public Const kEstabXPath_VehicleArmourRear As String = "armour/@rear"
	Public Const kEstabXPath_VehicleArmourTop As String = "armour/@top"

	' Weapon item data and XML template
	Public Const kEstabXML_SurfaceRoad As String = "road"
	Public Const kEstabXML_SurfaceCrossCountry As String = "cross-country"
	''' <summary>
	''' This is the same string as kEstabXML_ROF_Normal, so the two cannot be told apart by value
	''' alone.
	''' </summary>
	Public Const kEstabXML_SpeedNormal As String = "normal"
	Public Const kEstabXML_SpeedMax As String = "max"

	Public Const kEstabXML_Weapon As String = "weapon"
	Public Const kEstabXML_WeaponType As String = "type"
	Public Const kEstabXML_WeaponIsSingleShot As String = "single-shot"
	Public Const kEstabXML_WeaponPrimaryRole As String = "primary-role"
	Public Const kEstabXML_WeaponCalibre As String = "calibre"
	Public Const kEstabXML_WeaponMuzzleVelocity As String = "muzzle-velocity"
	Public Const kEstabXML_WeaponMustDeployToFire As String = "must-deploy-to-fire"
	Public Const kEstabXML_WeaponPerformanceList As String = "performance-list"
	Public Const kEstabXML_WeaponPerformanceItem As String = "performance"
	Public Const kEstabXML_WeaponPerformanceFireType As String = "fire-type"
	''' <summary>
	''' This is the same string as kEstabXML_Ammo and kEstabXML_UnitAmmoItem; inside a performance
	''' item the ammo reference keeps its ID under object-id, not the ammo-object-id used in unit
	''' lists.
	''' </summary>
	Public Const kEstabXML_WeaponPerformanceAmmo As String = "ammo"
	Public Const kEstabXML_WeaponPerformanceAmmoID As String = "object-id"
	Public Const kEstabXML_WeaponPerformanceAmmoName As String = "name"
	Public Const kEstabXML_WeaponPerformanceAmmoLoad As String = "load"
	Public Const kEstabXML_WeaponPerformanceMinRange As String = "min-range"
	Public Const kEstabXML_WeaponPerformanceROF As String = "rof"
	Public Const kEstabXML_WeaponPerformanceBurstRadius As String = "burst-radius"
	Public Const kEstabXML_WeaponPerformanceShellWeight As String = "shell-weight"
	Public Const kEstabXML_WeaponPerformanceRangeTable As String = "range-table"
	Public Const kEstabXML_WeaponPerformanceRangeTableItem As String = "range-item"
	Public Const kEstabXML_WeaponPerformanceRangeTableItemRange As String = "range"
	Public Const kEstabXML_WeaponPerformanceRangeTableItemAccuracy As String = "accuracy"
	Public Const kEstabXML_WeaponPerformanceRangeTableItemArmPen As String = "armour-penetration"

	''' <summary>
	''' Like the vehicle path, this is absolute, so weapons that are not direct children of the root
	''' element are not selected.
	''' </summary>
	Public Const kEstabXPath_Weapons As String = "/estab-data/weapon"

	' ROF string values.
	Public Const kEstabXML_ROF_Slow As String = "slow"
	Public Const kEstabXML_ROF_Normal As String = "normal"
	Public Const kEstabXML_ROF_Rapid As String = "rapid"

	' Ammunition item data and XML template
	Public Const kEstabXML_Ammo As String = "ammo"
	Public Const kEstabXML_AmmoMinOrderWeight As String = "min-order-weight"
	Public Const kEstabXML_AmmoMinOrderQty As String = "min-order-qty"

	' Equipment item data and XML template
	Public Const kEstabXML_Radio As String = "radio"

	Public Const kEstabXML_EquipmentPicture As String = "picture"
	Public Const kEstabXML_EquipmentPictureFilename As String = "picture-filename"
	''' <summary>
	''' Together with the size/@ XPaths below, these constants show that the four dimension names
	''' are attributes of a single size element.
	''' </summary>
	Public Const kEstabXML_EquipmentSize As String = "size"
	Public Const kEstabXML_EquipmentSize_Length As String = "length"
	Public Const kEstabXML_EquipmentSize_Width As String = "width"
	Public Const kEstabXML_EquipmentSize_Height As String = "height"
	Public Const kEstabXML_EquipmentSize_Weight As String = "weight"
	Public Const kEstabXML_EquipmentCrewQty As String = "crew"
	Public Const kEstabXML_EquipmentReliability As String = "reliability"
	Public Const kEstabXML_EquipmentArmamentList As String = "armaments"
	Public Const kEstabXML_EquipmentArmamentItem As String = "armament"
	Public Const kEstabXML_EquipmentArmamentItemName As String = "equipment-name"
	''' <summary>
	''' Armament entries reuse equipment-object-id, the same ID name as unit equipment entries, but
	''' keep their name under equipment-name instead of name.
	''' </summary>
	Public Const kEstabXML_EquipmentArmamentItemID As String = "equipment-object-id"
	Public Const kEstabXML_EquipmentArmamentItemQty As String = "qty"

	''' <summary>
	''' Relative to an equipment element, this path selects every armament in its armaments list.
	''' </summary>
	Public Const kEstabXPath_EquipmentArmamentItems As String = "armaments/armament"
	Public Const kEstabXPath_EquipmentSizeLength As String = "size/@length"
	Public Const kEstabXPath_EquipmentSizeHeight As String = "size/@height"
	Public Const kEstabXPath_EquipmentSizeWidth As String = "size/@width"
	Public Const kEstabXPath_EquipmentSizeWeight As String = "size/@weight"

	' Formation data and XML template
	Public Const kEstabXML_FormationEffects As String = "formation-effects"
	Public Const kEstabXML_FormationEffectsType As String = "type"
	Public Const kEstabXML_MovingCohesionLevel As String = "moving-cohesion-level"
	Public Const kEstabXML_FrontagePerMan As String = "frontage-per-man"
	Public Const kEstabXML_DepthPerMan As String = "depth-per-man"
	Public Const kEstabXML_FiringPercentages As String = "firing-percentages"
	Public Const kEstabXML_TargetPercentages As String = "target-percentages"
	Public Const kEstabXML_Security As String = "security"

	''' <summary>
	''' The front and rear facings are the same strings as the front and rear armour names and stay
	''' separate only by where they are used.
	''' </summary>
	Public Const kEstabXML_UnitFacing_Front As String = "front"
	Public Const kEstabXML_UnitFacing_Left As String = "left"
	Public Const kEstabXML_UnitFacing_Right As String = "right"
	Public Const kEstabXML_UnitFacing_Rear As String = "rear"

	Public Const kEstabXML_ForceSizeIcon As String = "force-size-icon"

	Public Const kEstabXML_IconMilitarySymbol As String = "military-symbol"
	Public Const kEstabXML_IconPictSymbol As String = "picture-symbol"
	Public Const kEstabXML_IconSymbolColor As String = "symbol-color"
	Public Const kEstabXML_IconBGColor As String = "background-color"
	Public Const kEstabXML_IconBGDarkColor As String = "background-dark-color"
	Public Const kEstabXML_IconBGLightColor As String = "background-light-color"
	Public Const kEstabXML_IconDesignationColor As String = "designation-color"
	Public Const kEstabXML_IsHQ As String = "is-hq"

	''' <summary>
	''' This is the same string as kEstabXML_ObjectID, so image IDs and object IDs share the id
	''' name.
	''' </summary>
	Public Const kEstabXML_ImageID As String = "id"


	''' <summary>
	''' Arrays cannot be Const in VB, so this is a field filled from the four facing constants.
	''' Index 0 is front, 1 is left, 2 is right and 3 is rear, and code looping over it meets the
	''' facings in that order.
	''' </summary>
	Public kEstabXML_UnitFacings() As String = {kEstabXML_UnitFacing_Front, kEstabXML_UnitFacing_Left, kEstabXML_UnitFacing_Right, kEstabXML_UnitFacing_Rear}

End Module
